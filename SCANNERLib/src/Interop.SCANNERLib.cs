/*
 * Declares the managed bindings for a scanner's COM dispatch interfaces and routes its four events
 * to .NET delegates. Calls go into the scanner through _DScanner and ScannerClass by dispatch id.
 * Events come back through an event provider. On the first subscription it finds a connection
 * point on the scanner and lazily connects. Each subscription then creates its own sink object,
 * registers it with Advise and stores the cookie. The last unsubscription releases the connection
 * point, so the next subscription reconnects from scratch.
 */
namespace SCANNERLib
{
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System;
	
	/// <summary>
	/// One sink exists per subscription. The event source calls its four _DScannerEvents methods,
	/// and each one forwards to its matching delegate field if that field is set. The provider's
	/// add accessors fill only one of the four fields, so calls for the other three events reach
	/// this sink and do nothing.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DScannerEvents_SinkHelper : _DScannerEvents
	{
		
		/// <summary>
		///   Holds delegate to be executed on DataEvent event firing.
		/// </summary>
		public _DScannerEvents_DataEventEventHandler m_DataEventDelegate;
		
		/// <summary>
		///   Holds delegate to be executed on ErrorEvent event firing.
		/// </summary>
		public _DScannerEvents_ErrorEventEventHandler m_ErrorEventDelegate;
		
		/// <summary>
		///   Holds delegate to be executed on DirectIOEvent event firing.
		/// </summary>
		public _DScannerEvents_DirectIOEventEventHandler m_DirectIOEventDelegate;
		
		/// <summary>
		///   Holds delegate to be executed on StatusUpdateEvent event firing.
		/// </summary>
		public _DScannerEvents_StatusUpdateEventEventHandler m_StatusUpdateEventDelegate;
		
		/// <summary>
		///   Holds cookie of connection point, returned by IConnectionPoint::Advise method call.
		/// </summary>
		public int m_dwCookie;
		
		/// <summary>
		/// COM event handler.
		/// </summary>
		public void DataEvent(int lStatus)
		{
			// The null check is required, not defensive. A sink created for ErrorEvent, for
			// example, still receives DataEvent calls and must ignore them.
			if ((this.m_DataEventDelegate != null))
			{
				this.m_DataEventDelegate(lStatus);
			}
		}
		
		/// <summary>
		/// COM event handler.
		/// </summary>
		public void ErrorEvent(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int pErrorResponse)
		{
			if ((this.m_ErrorEventDelegate != null))
			{
				// pErrorResponse is passed by reference, so a value the handler assigns is carried
				// back to the event source.
				this.m_ErrorEventDelegate(lResultCode, lResultCodeExtended, lErrorLocus, ref pErrorResponse);
			}
		}
		
		/// <summary>
		/// COM event handler.
		/// </summary>
		public void DirectIOEvent(int lEventNumber, ref int plData, ref string pstrString)
		{
			if ((this.m_DirectIOEventDelegate != null))
			{
				// plData and pstrString are both by reference, so the handler can change the data
				// the source sees after the call.
				this.m_DirectIOEventDelegate(lEventNumber, ref plData, ref pstrString);
			}
		}
		
		/// <summary>
		/// COM event handler.
		/// </summary>
		public void StatusUpdateEvent(int lStatus)
		{
			if ((this.m_StatusUpdateEventDelegate != null))
			{
				this.m_StatusUpdateEventDelegate(lStatus);
			}
		}
		
		/// <summary>
		/// Only the provider creates sinks. The cookie stays 0 until Advise returns a real one, and
		/// one delegate field is set after that.
		/// </summary>
		internal _DScannerEvents_SinkHelper()
		{
			this.m_dwCookie = 0;
			this.m_DataEventDelegate = null;
			this.m_ErrorEventDelegate = null;
			this.m_DirectIOEventDelegate = null;
			this.m_StatusUpdateEventDelegate = null;
		}
	}
	
	/// <summary>
	/// Handles <see cref="_DScannerEvents_Event"/> interface methods on behalf of source COM object.
	/// </summary>
	internal sealed partial class _DScannerEvents_EventProvider : _DScannerEvents_Event, IDisposable
	{
		
		/// <summary>
		/// Cast from the constructor argument and used only by Init to find the connection point.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		
		/// <summary>
		/// A single list is shared by all four events. It is null before the first subscription and
		/// after the last removal, so remove accessors must check it for null.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		
		/// <summary>
		/// Null means not connected. Every add accessor tests this to decide whether Init must run
		/// first.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		
		/// <summary>
		/// Connects lazily. It asks the container for the connection point matching the identifier
		/// below and starts a fresh, empty sink list. Running it while connected would lose every
		/// tracked sink, which is why callers check m_ConnectionPoint first.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
			// The Guid(byte[]) constructor needs exactly 16 bytes. The resulting identifier
			// decides which connection point FindConnectionPoint returns.
			System.Guid tmpIID = new System.Guid(new byte[] {162, 97, 125, 2, 81, 66, 208, 17, 183, 164, 128, 187, 255, 192, 0, 0});
			this.m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
			m_ConnectionPoint = tmpConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		
		/// <summary>
		/// Each add gives the handler its own sink and its own Advise registration. A handler added
		/// twice is therefore called twice, and each remove drops only one of its registrations.
		/// </summary>
		public event _DScannerEvents_DataEventEventHandler DataEvent
		{
			add
			{
				// Locking on this instance serializes add and remove across all four events,
				// because they share the sink list and the connection point.
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_ConnectionPoint == null))
					{
						Init();
					}
					_DScannerEvents_SinkHelper tmpSink = new _DScannerEvents_SinkHelper();
					int tmpCookie;
					// The sink is registered before its delegate is assigned. A callback that
					// arrives in between finds a null delegate and is skipped.
					m_ConnectionPoint.Advise(tmpSink, out tmpCookie);
					tmpSink.m_dwCookie = tmpCookie;
					tmpSink.m_DataEventDelegate = value;
					// The list keeps the sink reachable and lets a later remove find its cookie.
					m_aEventSinkHelpers.Add(tmpSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			// Searches linearly for the first sink whose DataEvent delegate equals the given one,
			// using delegate equality of target and method. At most one sink is removed per call.
			// If nothing matches, or nothing was ever subscribed, the call has no effect.
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_aEventSinkHelpers != null))
					{
						// The count is taken before removal. The loop always breaks right after a
						// RemoveAt, so the stale count is never used to index the shortened list.
						int cnt = m_aEventSinkHelpers.Count;
						for (int i = 0; (i < cnt); i = (i + 1))
						{
							_DScannerEvents_SinkHelper tmpSink = ((_DScannerEvents_SinkHelper)(m_aEventSinkHelpers[i]));
							if (((tmpSink.m_DataEventDelegate != null) 
										&& tmpSink.m_DataEventDelegate.Equals(value)))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
								// cnt is the count before removal, covering sinks of all four
								// events. With 3 sinks, cnt is 3, so the connection stays open for
								// the remaining 2. With 1 sink the list is now empty, so the code
								// disconnects.
								if ((cnt > 1))
								{
									break;
								}
								// Releases the connection point, then clears both fields so the
								// next add sees null and calls Init again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
								break;
							}
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		
		/// <summary>
		/// Same subscribe and unsubscribe scheme as DataEvent, but the sink's ErrorEvent delegate
		/// is set and matched.
		/// </summary>
		public event _DScannerEvents_ErrorEventEventHandler ErrorEvent
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_ConnectionPoint == null))
					{
						Init();
					}
					_DScannerEvents_SinkHelper tmpSink = new _DScannerEvents_SinkHelper();
					int tmpCookie;
					m_ConnectionPoint.Advise(tmpSink, out tmpCookie);
					tmpSink.m_dwCookie = tmpCookie;
					tmpSink.m_ErrorEventDelegate = value;
					m_aEventSinkHelpers.Add(tmpSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_aEventSinkHelpers != null))
					{
						int cnt = m_aEventSinkHelpers.Count;
						for (int i = 0; (i < cnt); i = (i + 1))
						{
							_DScannerEvents_SinkHelper tmpSink = ((_DScannerEvents_SinkHelper)(m_aEventSinkHelpers[i]));
							if (((tmpSink.m_ErrorEventDelegate != null) 
										&& tmpSink.m_ErrorEventDelegate.Equals(value)))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
								// Closes the connection only when the removed sink was the last
								// one of any event type.
								if ((cnt > 1))
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
								break;
							}
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		
		/// <summary>
		/// Same scheme as DataEvent, applied to the DirectIOEvent delegate.
		/// </summary>
		public event _DScannerEvents_DirectIOEventEventHandler DirectIOEvent
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_ConnectionPoint == null))
					{
						Init();
					}
					_DScannerEvents_SinkHelper tmpSink = new _DScannerEvents_SinkHelper();
					int tmpCookie;
					m_ConnectionPoint.Advise(tmpSink, out tmpCookie);
					tmpSink.m_dwCookie = tmpCookie;
					tmpSink.m_DirectIOEventDelegate = value;
					m_aEventSinkHelpers.Add(tmpSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_aEventSinkHelpers != null))
					{
						int cnt = m_aEventSinkHelpers.Count;
						for (int i = 0; (i < cnt); i = (i + 1))
						{
							_DScannerEvents_SinkHelper tmpSink = ((_DScannerEvents_SinkHelper)(m_aEventSinkHelpers[i]));
							if (((tmpSink.m_DirectIOEventDelegate != null) 
										&& tmpSink.m_DirectIOEventDelegate.Equals(value)))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
								// As in the other remove accessors, the connection is released
								// only if this was the last sink of any event.
								if ((cnt > 1))
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
								break;
							}
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		
		/// <summary>
		/// Same scheme as DataEvent, applied to the StatusUpdateEvent delegate.
		/// </summary>
		public event _DScannerEvents_StatusUpdateEventEventHandler StatusUpdateEvent
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_ConnectionPoint == null))
					{
						Init();
					}
					_DScannerEvents_SinkHelper tmpSink = new _DScannerEvents_SinkHelper();
					int tmpCookie;
					m_ConnectionPoint.Advise(tmpSink, out tmpCookie);
					tmpSink.m_dwCookie = tmpCookie;
					tmpSink.m_StatusUpdateEventDelegate = value;
					m_aEventSinkHelpers.Add(tmpSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					if ((m_aEventSinkHelpers != null))
					{
						int cnt = m_aEventSinkHelpers.Count;
						for (int i = 0; (i < cnt); i = (i + 1))
						{
							_DScannerEvents_SinkHelper tmpSink = ((_DScannerEvents_SinkHelper)(m_aEventSinkHelpers[i]));
							if (((tmpSink.m_StatusUpdateEventDelegate != null) 
										&& tmpSink.m_StatusUpdateEventDelegate.Equals(value)))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
								// Keeps the connection while sinks for any other event remain.
								if ((cnt > 1))
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
								break;
							}
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		
		/// <summary>
		/// The cast throws InvalidCastException if the object does not implement
		/// IConnectionPointContainer. No connection is made here; the first add accessor does that.
		/// </summary>
		public _DScannerEvents_EventProvider(System.Object connectionPointContainer)
		{
			this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(connectionPointContainer));
		}
		
		/// <summary>
		/// Calls Unadvise, then suppresses finalization for this instance.
		/// </summary>
		public void Dispose()
		{
			Unadvise();
			GC.SuppressFinalize(this);
		}
	}
	
	/// <summary>
	///   EventTarget Interface
	/// </summary>
	[ClassInterface((short)0)]
	[Guid("5729D1FC-8EF3-11D0-A8A6-0080C7C34D8F")]
	[TypeLibType((short)2)]
	[ComImport()]
	public class EVENTTARGETClass : IEventTarget, EVENTTARGET
	{
		
		/// <summary>
		/// The COM object supplies the body. Dispatch ids 1 to 5 match IEventTarget member for
		/// member.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		public virtual extern void SOData(int lStatus);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		public virtual extern void SODirectIO(int lEventNumber, ref int plData, [MarshalAs(UnmanagedType.BStr)] 
			ref string pstrString);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void SOError(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int plErrorResponse);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void SOOutputComplete(int lOutputID);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void SOStatusUpdate(int lData);
	}
	
	/// <summary>
	///   EventTarget Interface
	/// </summary>
	[Guid("5729D1FB-8EF3-11D0-A8A6-0080C7C34D8F")]
	[TypeLibType((short)4096)]
	[InterfaceType((short)2)]
	[ComImport()]
	public interface IEventTarget
	{
		/// <summary>
		/// Dispatch-only interface. The DispId values, not the method order, select each member at
		/// call time.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void SOData(int lStatus);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		void SODirectIO(int lEventNumber, ref int plData, [MarshalAs(UnmanagedType.BStr)] 
			ref string pstrString);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		void SOError(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int plErrorResponse);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		void SOOutputComplete(int lOutputID);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		void SOStatusUpdate(int lData);
	}
	
	/// <summary>
	///   Interface to Scanner implemented with events
	/// </summary>
	[ComSourceInterfaces("SCANNERLib._DScannerEvents\0\0")]
	[Guid("027D61A3-4251-11D0-B7A4-80BBFFC00000")]
	[TypeLibType((short)34)]
	[ClassInterface((short)0)]
	[ComImport()]
	public class ScannerClass : _DScanner, Scanner, _DScannerEvents_Event
	{
		
		/// <summary>
		/// Each property is read and written on the COM object by dispatch id. Properties use 1 to
		/// 25 and 37, and the methods below use 26 to 36.
		/// </summary>
		[DispId(1)]
		public virtual extern string CheckHealthText { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(2)]
		public virtual extern bool Claimed { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(3)]
		public virtual extern bool DataEventEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(4)]
		public virtual extern bool DeviceEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(5)]
		public virtual extern bool FreezeEvents { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(6)]
		public virtual extern int OutputID { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(7)]
		public virtual extern int ResultCode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(8)]
		public virtual extern int ResultCodeExtended { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(9)]
		public virtual extern int State { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(10)]
		public virtual extern string ControlObjectDescription { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(11)]
		public virtual extern int ControlObjectVersion { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(12)]
		public virtual extern string ServiceObjectDescription { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(13)]
		public virtual extern int ServiceObjectVersion { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(14)]
		public virtual extern string DeviceDescription { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(15)]
		public virtual extern string DeviceName { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(16)]
		public virtual extern string ScanData { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(17)]
		public virtual extern bool AutoDisable { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(18)]
		public virtual extern int BinaryConversion { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(19)]
		public virtual extern int CapPowerReporting { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(20)]
		public virtual extern int DataCount { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(21)]
		public virtual extern int PowerNotify { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(22)]
		public virtual extern int PowerState { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(23)]
		public virtual extern bool DecodeData { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(24)]
		public virtual extern string ScanDataLabel { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(25)]
		public virtual extern int ScanDataType { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		[DispId(37)]
		public virtual extern int OpenResult { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
		
		/// <summary>
		/// Returns the object's int result code as the return value. The device name is marshaled
		/// as a BSTR.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(26)]
		public virtual extern int Open([MarshalAs(UnmanagedType.BStr)] 
			string lpszDeviceName);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(27)]
		public virtual extern int Close();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(28)]
		public virtual extern int Claim(int lTimeout);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(29)]
		public virtual extern int Release();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(30)]
		public virtual extern int ClearInput();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(31)]
		public virtual extern int ClearOutput();
		
		/// <summary>
		/// plData and pstrString are by reference, so the object can return data through them.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(32)]
		public virtual extern int DirectIO(int lCommand, ref int plData, [MarshalAs(UnmanagedType.BStr)] 
			ref string pstrString);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(33)]
		public virtual extern int CheckHealth(int lLevel);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(34)]
		public virtual extern int ClaimDevice(int lTimeout);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(35)]
		public virtual extern int ReleaseDevice();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(36)]
		public virtual extern int CloseDevice();
		
		/// <summary>
		/// -552 is the standard reserved dispatch id for an about box.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-552)]
		public virtual extern void AboutBox();
		
		/// <summary>
		/// The four event signatures are the delegate types declared below. Those match the methods
		/// of _DScannerEvents.
		/// </summary>
		public virtual extern event _DScannerEvents_DataEventEventHandler DataEvent;
		
		public virtual extern event _DScannerEvents_ErrorEventEventHandler ErrorEvent;
		
		public virtual extern event _DScannerEvents_DirectIOEventEventHandler DirectIOEvent;
		
		public virtual extern event _DScannerEvents_StatusUpdateEventEventHandler StatusUpdateEvent;
	}
	
	/// <summary>
	///   Interface to Scanner implemented with events
	/// </summary>
	[Guid("027D61A1-4251-11D0-B7A4-80BBFFC00000")]
	[InterfaceType((short)2)]
	[TypeLibType((short)4112)]
	[ComImport()]
	public interface _DScanner
	{
		/// <summary>
		/// String properties are marshaled as BSTR in both directions. Every dispatch id equals the
		/// one ScannerClass uses for the same member.
		/// </summary>
		[DispId(1)]
		string CheckHealthText { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(2)]
		bool Claimed { get; set; }
		
		[DispId(3)]
		bool DataEventEnabled { get; set; }
		
		[DispId(4)]
		bool DeviceEnabled { get; set; }
		
		[DispId(5)]
		bool FreezeEvents { get; set; }
		
		[DispId(6)]
		int OutputID { get; set; }
		
		[DispId(7)]
		int ResultCode { get; set; }
		
		[DispId(8)]
		int ResultCodeExtended { get; set; }
		
		[DispId(9)]
		int State { get; set; }
		
		[DispId(10)]
		string ControlObjectDescription { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(11)]
		int ControlObjectVersion { get; set; }
		
		[DispId(12)]
		string ServiceObjectDescription { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(13)]
		int ServiceObjectVersion { get; set; }
		
		[DispId(14)]
		string DeviceDescription { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(15)]
		string DeviceName { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(16)]
		string ScanData { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(17)]
		bool AutoDisable { get; set; }
		
		[DispId(18)]
		int BinaryConversion { get; set; }
		
		[DispId(19)]
		int CapPowerReporting { get; set; }
		
		[DispId(20)]
		int DataCount { get; set; }
		
		[DispId(21)]
		int PowerNotify { get; set; }
		
		[DispId(22)]
		int PowerState { get; set; }
		
		[DispId(23)]
		bool DecodeData { get; set; }
		
		[DispId(24)]
		string ScanDataLabel { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
		
		[DispId(25)]
		int ScanDataType { get; set; }
		
		[DispId(37)]
		int OpenResult { get; set; }
		
		/// <summary>
		/// Methods use 26 to 36, continuing after the properties, while OpenResult takes 37.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(26)]
		int Open([MarshalAs(UnmanagedType.BStr)] 
			string lpszDeviceName);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(27)]
		int Close();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(28)]
		int Claim(int lTimeout);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(29)]
		int Release();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(30)]
		int ClearInput();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(31)]
		int ClearOutput();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(32)]
		int DirectIO(int lCommand, ref int plData, [MarshalAs(UnmanagedType.BStr)] 
			ref string pstrString);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(33)]
		int CheckHealth(int lLevel);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(34)]
		int ClaimDevice(int lTimeout);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(35)]
		int ReleaseDevice();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(36)]
		int CloseDevice();
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-552)]
		void AboutBox();
	}
	
	/// <summary>
	/// The delegates are hidden from COM. Their parameter lists mirror _DScannerEvents, so the sink
	/// forwards arguments unchanged.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DScannerEvents_DataEventEventHandler(int lStatus);
	
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DScannerEvents_ErrorEventEventHandler(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int pErrorResponse);
	
	/// <summary>
	/// The BSTR marshaling on the by-reference string matches DirectIOEvent in _DScannerEvents.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DScannerEvents_DirectIOEventEventHandler(int lEventNumber, ref int plData, [MarshalAs(UnmanagedType.BStr)] ref string pstrString);
	
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DScannerEvents_StatusUpdateEventEventHandler(int lStatus);
	
	/// <summary>
	///   Interface to Scanner implemented with events
	/// </summary>
	[TypeLibType((short)4096)]
	[Guid("027D61A2-4251-11D0-B7A4-80BBFFC00000")]
	[InterfaceType((short)2)]
	[ComImport()]
	public interface _DScannerEvents
	{
		/// <summary>
		/// The sink helper implements these four methods, so source calls for dispatch ids 1 to 4
		/// land in its matching methods.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void DataEvent(int lStatus);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		void ErrorEvent(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int pErrorResponse);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		void DirectIOEvent(int lEventNumber, ref int plData, [MarshalAs(UnmanagedType.BStr)] 
			ref string pstrString);
		
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		void StatusUpdateEvent(int lStatus);
	}

}
