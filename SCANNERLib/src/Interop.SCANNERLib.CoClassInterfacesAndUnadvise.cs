namespace SCANNERLib
{
	using System.Runtime.InteropServices;
	
	/// <summary>
	///   Interface to Scanner implemented with events
	/// </summary>
	[Guid("027D61A1-4251-11D0-B7A4-80BBFFC00000")]
	[CoClass(typeof(ScannerClass))]
	[ComImport()]
	public interface Scanner : _DScanner, _DScannerEvents_Event
	{
	}
	
	/// <summary>
	///   EventTarget Interface
	/// </summary>
	[Guid("5729D1FB-8EF3-11D0-A8A6-0080C7C34D8F")]
	[CoClass(typeof(EVENTTARGETClass))]
	[ComImport()]
	public interface EVENTTARGET : IEventTarget
	{
	}
	
	/// <summary>
	/// The managed event view of the _DScannerEvents source interface.
	/// </summary>
	[ComEventInterface(typeof(_DScannerEvents), typeof(_DScannerEvents_EventProvider))]
	[TypeLibType((short)16)]
	[ComVisible(false)]
	public interface _DScannerEvents_Event
	{
		event _DScannerEvents_DataEventEventHandler DataEvent;
		
		event _DScannerEvents_ErrorEventEventHandler ErrorEvent;
		
		event _DScannerEvents_DirectIOEventEventHandler DirectIOEvent;
		
		event _DScannerEvents_StatusUpdateEventEventHandler StatusUpdateEvent;
	}
	
	internal sealed partial class _DScannerEvents_EventProvider
	{
		~_DScannerEvents_EventProvider()
		{
			Unadvise();
		}
		
		/// <summary>
		/// Unadvises every sink still connected and releases the connection point.
		/// </summary>
		private void Unadvise()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if ((m_ConnectionPoint != null))
				{
					foreach (_DScannerEvents_SinkHelper tmpSink in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
					}
					m_aEventSinkHelpers.Clear();
					Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
				}
			}
			catch (System.Exception)
			{
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}
}
