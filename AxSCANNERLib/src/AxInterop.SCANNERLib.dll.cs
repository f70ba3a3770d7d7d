/*
 * Hosts a scanner ActiveX control inside a Windows Forms AxHost, so .NET code can read and write
 * its properties, call its methods and subscribe to its four events. AxScanner keeps the control's
 * typed COM interface in ocx once AxHost attaches it. Every property and method checks ocx for
 * null, throws InvalidActiveXStateException if it is missing, and otherwise forwards the call
 * unchanged. For events, CreateSink connects an AxScannerEventMulticaster to the control's
 * connection point. When the control fires an event, the multicaster packs the arguments into an
 * argument class, calls AxScanner's internal Raise methods to run the subscribed delegates, and
 * copies any by-reference fields back to the control.
 */
namespace AxSCANNERLib {
    
    
    /// <summary>
    ///     Represents the Windows ActiveX control SCANNERLib.Scanner.
    /// </summary>
    [global::System.ComponentModel.DesignTimeVisible(true)]
    [global::System.ComponentModel.DefaultEvent("DataEvent")]
    [global::System.Windows.Forms.AxHost.ClsidAttribute("{027d61a3-4251-11d0-b7a4-80bbffc00000}")]
    public class AxScanner : global::System.Windows.Forms.AxHost {
        
        /// <summary>
        /// Typed COM interface of the hosted control, set in AttachInterfaces. It stays null until
        /// the control is created and attached, and it also stays null if the cast there fails.
        /// Every wrapper member checks it first, so a missing control surfaces as
        /// InvalidActiveXStateException rather than a NullReferenceException.
        /// </summary>
        private SCANNERLib._DScanner ocx;
        
        /// <summary>
        /// Sink object that CreateSink builds and registers with the control's connection point. It
        /// holds a reference back to this AxScanner and forwards each COM event call to one of the
        /// Raise methods.
        /// </summary>
        private AxScannerEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle for the connection-point advise made in CreateSink; DetachSink calls Disconnect
        /// on it so the control stops calling the sink. It stays null if CreateSink never ran or
        /// failed before assigning it.
        /// </summary>
        private global::System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Backing delegate for DataEvent. It is null while no handler is subscribed, which is why
        /// RaiseOnDataEvent checks it before invoking. The next three fields serve ErrorEvent,
        /// DirectIOEvent and StatusUpdateEvent in the same way.
        /// </summary>
        private _DScannerEvents_DataEventEventHandler _DScannerEvents_DataEventEvent;
        
        /// <summary>
        /// Handlers reached through this delegate may change pErrorResponse on the shared argument
        /// object, and the multicaster sends that value back to the control.
        /// </summary>
        private _DScannerEvents_ErrorEventEventHandler _DScannerEvents_ErrorEventEvent;
        
        /// <summary>
        /// Handlers reached through this delegate may change plData and pstrString, and both are
        /// copied back to the control after every handler has run.
        /// </summary>
        private _DScannerEvents_DirectIOEventEventHandler _DScannerEvents_DirectIOEventEvent;
        
        private _DScannerEvents_StatusUpdateEventEventHandler _DScannerEvents_StatusUpdateEventEvent;
        
        /// <summary>
        /// Passes the control's CLSID to AxHost, which uses it to create the COM object when the
        /// hosting control needs one; the same CLSID appears in the ClsidAttribute on the class.
        /// </summary>
        public AxScanner() : 
                base("027d61a3-4251-11d0-b7a4-80bbffc00000") {
            // Registers AboutBox with AxHost so the base class's about-box request reaches the
            // control's own AboutBox. That call throws if ocx has not been attached yet.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        /// <summary>
        ///     CheckHealthText (DispID 1).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(1)]
        public virtual string CheckHealthText {
            // Marked Hidden for designer serialization, so the Forms designer writes no value for
            // this property into InitializeComponent. The same holds for every property below;
            // their values live only in the running control.
            get {
                // This guard is repeated in every member that touches ocx. Before AttachInterfaces
                // has stored the interface, the call fails with InvalidActiveXStateException,
                // which names the member and says whether it was a get, a set or a method call.
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CheckHealthText", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The value comes straight from the control on each read and nothing is cached
                // here, so two reads can differ if the control changed the value in between.
                return this.ocx.CheckHealthText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CheckHealthText", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value is forwarded as is; any range or validity check is left to the
                // control.
                this.ocx.CheckHealthText = value;
            }
        }
        
        /// <summary>
        ///     Claimed (DispID 2).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(2)]
        public virtual bool Claimed {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Claimed", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The interop interface already converts the control's boolean to a .NET bool.
                // Calling Claim or Release through this class does not update anything here; the
                // flag is whatever the control reports.
                return this.ocx.Claimed;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Claimed", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Claimed = value;
            }
        }
        
        /// <summary>
        ///     DataEventEnabled (DispID 3).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(3)]
        public virtual bool DataEventEnabled {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DataEventEnabled", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Only forwarded. RaiseOnDataEvent never checks this flag, so whether DataEvent
                // fires depends on the control alone.
                return this.ocx.DataEventEnabled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DataEventEnabled", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataEventEnabled = value;
            }
        }
        
        /// <summary>
        ///     DeviceEnabled (DispID 4).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(4)]
        public virtual bool DeviceEnabled {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceEnabled", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeviceEnabled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceEnabled", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeviceEnabled = value;
            }
        }
        
        /// <summary>
        ///     FreezeEvents (DispID 5).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(5)]
        public virtual bool FreezeEvents {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("FreezeEvents", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Only forwarded. The wrapper's event plumbing never reads this value, so any
                // holding back of events happens inside the control.
                return this.ocx.FreezeEvents;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("FreezeEvents", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FreezeEvents = value;
            }
        }
        
        /// <summary>
        ///     OutputID (DispID 6).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(6)]
        public virtual int OutputID {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("OutputID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OutputID;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("OutputID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OutputID = value;
            }
        }
        
        /// <summary>
        ///     ResultCode (DispID 7).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(7)]
        public virtual int ResultCode {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ResultCode", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Reads whatever the control stores. The int results returned by Open, Claim and
                // the other methods in this class go straight to the caller and are not written
                // here by the wrapper.
                return this.ocx.ResultCode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ResultCode", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ResultCode = value;
            }
        }
        
        /// <summary>
        ///     ResultCodeExtended (DispID 8).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(8)]
        public virtual int ResultCodeExtended {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ResultCodeExtended", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ResultCodeExtended;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ResultCodeExtended", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ResultCodeExtended = value;
            }
        }
        
        /// <summary>
        ///     State (DispID 9).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(9)]
        public virtual int CtlState {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Exposed as CtlState, but it reads and writes the control's State member, so
                // callers reach DispID 9 through CtlState and not through a property named State.
                return this.ocx.State;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.State = value;
            }
        }
        
        /// <summary>
        ///     ControlObjectDescription (DispID 10).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(10)]
        public virtual string ControlObjectDescription {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ControlObjectDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ControlObjectDescription;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ControlObjectDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ControlObjectDescription = value;
            }
        }
        
        /// <summary>
        ///     ControlObjectVersion (DispID 11).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(11)]
        public virtual int ControlObjectVersion {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ControlObjectVersion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ControlObjectVersion;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ControlObjectVersion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ControlObjectVersion = value;
            }
        }
        
        /// <summary>
        ///     ServiceObjectDescription (DispID 12).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(12)]
        public virtual string ServiceObjectDescription {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceObjectDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ServiceObjectDescription;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceObjectDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ServiceObjectDescription = value;
            }
        }
        
        /// <summary>
        ///     ServiceObjectVersion (DispID 13).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(13)]
        public virtual int ServiceObjectVersion {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceObjectVersion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ServiceObjectVersion;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ServiceObjectVersion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ServiceObjectVersion = value;
            }
        }
        
        /// <summary>
        ///     DeviceDescription (DispID 14).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(14)]
        public virtual string DeviceDescription {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeviceDescription;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceDescription", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeviceDescription = value;
            }
        }
        
        /// <summary>
        ///     DeviceName (DispID 15).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(15)]
        public virtual string DeviceName {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceName", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeviceName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DeviceName", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeviceName = value;
            }
        }
        
        /// <summary>
        ///     ScanData (DispID 16).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(16)]
        public virtual string ScanData {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanData", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returned exactly as the interop layer delivers it. DecodeData and
                // BinaryConversion are only forwarded as well, so any effect they have on this
                // text happens inside the control, not in this wrapper.
                return this.ocx.ScanData;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanData", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScanData = value;
            }
        }
        
        /// <summary>
        ///     AutoDisable (DispID 17).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(17)]
        public virtual bool AutoDisable {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoDisable", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoDisable;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoDisable", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoDisable = value;
            }
        }
        
        /// <summary>
        ///     BinaryConversion (DispID 18).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(18)]
        public virtual int BinaryConversion {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("BinaryConversion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BinaryConversion;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("BinaryConversion", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BinaryConversion = value;
            }
        }
        
        /// <summary>
        ///     CapPowerReporting (DispID 19).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(19)]
        public virtual int CapPowerReporting {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CapPowerReporting", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CapPowerReporting;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CapPowerReporting", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CapPowerReporting = value;
            }
        }
        
        /// <summary>
        ///     DataCount (DispID 20).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(20)]
        public virtual int DataCount {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DataCount", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read from the control on every access; the wrapper keeps no count of its own of
                // raised DataEvent calls.
                return this.ocx.DataCount;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DataCount", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataCount = value;
            }
        }
        
        /// <summary>
        ///     PowerNotify (DispID 21).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(21)]
        public virtual int PowerNotify {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PowerNotify", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PowerNotify;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PowerNotify", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PowerNotify = value;
            }
        }
        
        /// <summary>
        ///     PowerState (DispID 22).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(22)]
        public virtual int PowerState {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PowerState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PowerState;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PowerState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PowerState = value;
            }
        }
        
        /// <summary>
        ///     DecodeData (DispID 23).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(23)]
        public virtual bool DecodeData {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DecodeData", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DecodeData;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DecodeData", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DecodeData = value;
            }
        }
        
        /// <summary>
        ///     ScanDataLabel (DispID 24).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(24)]
        public virtual string ScanDataLabel {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanDataLabel", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScanDataLabel;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanDataLabel", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScanDataLabel = value;
            }
        }
        
        /// <summary>
        ///     ScanDataType (DispID 25).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(25)]
        public virtual int ScanDataType {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanDataType", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScanDataType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ScanDataType", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScanDataType = value;
            }
        }
        
        /// <summary>
        ///     OpenResult (DispID 37).
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(
            global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.Runtime.InteropServices.DispId(37)]
        public virtual int OpenResult {
            get {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenResult", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OpenResult;
            }
            set {
                if ((this.ocx == null)) {
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenResult", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OpenResult = value;
            }
        }
        
        /// <summary>
        /// Custom add and remove accessors over the private delegate field, so the multicaster can
        /// reach subscribers through RaiseOnDataEvent. Synchronized locks this instance for each
        /// add and remove, so concurrent subscriptions from different threads are not lost.
        /// Subscribing works even before the control is attached, because it never touches ocx.
        /// </summary>
        public event _DScannerEvents_DataEventEventHandler DataEvent {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                // Delegate.Combine appends to the invocation list. Adding the same handler twice
                // makes it run twice per event, and adding null leaves the list as it was.
                this._DScannerEvents_DataEventEvent = ((_DScannerEvents_DataEventEventHandler)(System.Delegate.Combine(this._DScannerEvents_DataEventEvent, value)));
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                // Delegate.Remove drops the last matching occurrence, so after two adds and one
                // remove the handler still runs once. Removing a handler that was never added
                // changes nothing, and removing the only one sets the field back to null.
                this._DScannerEvents_DataEventEvent = ((_DScannerEvents_DataEventEventHandler)(System.Delegate.Remove(this._DScannerEvents_DataEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Same add and remove pattern as DataEvent, over the ErrorEvent delegate field.
        /// </summary>
        public event _DScannerEvents_ErrorEventEventHandler ErrorEvent {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DScannerEvents_ErrorEventEvent = ((_DScannerEvents_ErrorEventEventHandler)(System.Delegate.Combine(this._DScannerEvents_ErrorEventEvent, value)));
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DScannerEvents_ErrorEventEvent = ((_DScannerEvents_ErrorEventEventHandler)(System.Delegate.Remove(this._DScannerEvents_ErrorEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Same pattern over the DirectIOEvent field; its handlers can change data that is returned
        /// to the control.
        /// </summary>
        public event _DScannerEvents_DirectIOEventEventHandler DirectIOEvent {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DScannerEvents_DirectIOEventEvent = ((_DScannerEvents_DirectIOEventEventHandler)(System.Delegate.Combine(this._DScannerEvents_DirectIOEventEvent, value)));
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DScannerEvents_DirectIOEventEvent = ((_DScannerEvents_DirectIOEventEventHandler)(System.Delegate.Remove(this._DScannerEvents_DirectIOEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Same pattern over the StatusUpdateEvent field.
        /// </summary>
        public event _DScannerEvents_StatusUpdateEventEventHandler StatusUpdateEvent {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DScannerEvents_StatusUpdateEventEvent = ((_DScannerEvents_StatusUpdateEventEventHandler)(System.Delegate.Combine(this._DScannerEvents_StatusUpdateEventEvent, value)));
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DScannerEvents_StatusUpdateEventEvent = ((_DScannerEvents_StatusUpdateEventEventHandler)(System.Delegate.Remove(this._DScannerEvents_StatusUpdateEventEvent, value)));
            }
        }
        
        /// <summary>
        /// The device name goes to the control unchanged.
        /// </summary>
        public virtual int Open(string lpszDeviceName) {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Open", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Whatever int the control returns is handed back without interpretation. No exception
            // is raised for any value, so callers must inspect the result themselves, and the same
            // holds for every int-returning method below.
            int retVal = this.ocx.Open(lpszDeviceName);
            return retVal;
        }
        
        public virtual int Close() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Close", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.Close();
            return retVal;
        }
        
        public virtual int Claim(int lTimeout) {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Claim", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The timeout is forwarded unchanged; any waiting happens inside the control's call,
            // so this method blocks the caller for as long as that call takes.
            int retVal = this.ocx.Claim(lTimeout);
            return retVal;
        }
        
        public virtual int Release() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("Release", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.Release();
            return retVal;
        }
        
        public virtual int ClearInput() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ClearInput", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ClearInput();
            return retVal;
        }
        
        public virtual int ClearOutput() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ClearOutput", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ClearOutput();
            return retVal;
        }
        
        /// <summary>
        /// plData and pstrString are passed by reference through to the control, so values the
        /// control writes into them are visible to the caller once the call returns.
        /// </summary>
        public virtual int DirectIO(int lCommand, ref int plData, ref string pstrString) {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("DirectIO", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.DirectIO(lCommand, ref plData, ref pstrString);
            return retVal;
        }
        
        public virtual int CheckHealth(int lLevel) {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CheckHealth", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.CheckHealth(lLevel);
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's separate ClaimDevice entry. This wrapper does not link it to
        /// Claim; each method calls its own member on ocx.
        /// </summary>
        public virtual int ClaimDevice(int lTimeout) {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ClaimDevice", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ClaimDevice(lTimeout);
            return retVal;
        }
        
        public virtual int ReleaseDevice() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseDevice", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ReleaseDevice();
            return retVal;
        }
        
        public virtual int CloseDevice() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseDevice", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.CloseDevice();
            return retVal;
        }
        
        /// <summary>
        /// Reached both directly and through the delegate registered in the constructor.
        /// </summary>
        public virtual void AboutBox() {
            if ((this.ocx == null)) {
                throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// AxHost calls this after the control is created and its interfaces are attached. A fresh
        /// multicaster is built with this control as its parent, and ConnectionPointCookie advises
        /// it on the control's _DScannerEvents connection point. From then on, the control's events
        /// reach the Raise methods.
        /// </summary>
        protected override void CreateSink() {
            // Any failure here is caught and dropped, such as a null ocx or a control that does
            // not offer this connection point. The control still works for properties and methods,
            // but none of the four events will reach subscribers.
            try {
                this.eventMulticaster = new AxScannerEventMulticaster(this);
                this.cookie = new global::System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(SCANNERLib._DScannerEvents));
            }
            catch (global::System.Exception) {
            }
        }
        
        /// <summary>
        /// AxHost calls this when the control is torn down. Disconnect unadvises the sink so the
        /// control stops calling the multicaster.
        /// </summary>
        protected override void DetachSink() {
            try {
                // If CreateSink never assigned cookie, the resulting exception is caught below as
                // well, so teardown continues.
                this.cookie.Disconnect();
            }
            catch (global::System.Exception) {
            }
        }
        
        /// <summary>
        /// AxHost calls this once the underlying COM object exists. GetOcx returns that object, and
        /// the cast yields the typed interface that every wrapper member uses.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                // If the object does not implement the interface, the cast throws and the
                // exception is dropped. ocx then stays null, so later calls fail with
                // InvalidActiveXStateException instead.
                this.ocx = ((SCANNERLib._DScanner)(this.GetOcx()));
            }
            catch (global::System.Exception) {
            }
        }
        
        /// <summary>
        /// The multicaster calls this on whatever thread delivered the COM event; nothing here
        /// marshals to the UI thread. Each subscribed handler runs in order with the same argument
        /// object, so a later handler sees changes made by an earlier one. With no subscribers, the
        /// event is dropped silently.
        /// </summary>
        internal void RaiseOnDataEvent(object sender, _DScannerEvents_DataEventEvent e) {
            if ((this._DScannerEvents_DataEventEvent != null)) {
                this._DScannerEvents_DataEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// All handlers share one ErrorEvent argument object. The last value any of them leaves in
        /// pErrorResponse is what the multicaster returns to the control.
        /// </summary>
        internal void RaiseOnErrorEvent(object sender, _DScannerEvents_ErrorEventEvent e) {
            if ((this._DScannerEvents_ErrorEventEvent != null)) {
                this._DScannerEvents_ErrorEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// All handlers share one argument object, and whatever plData and pstrString hold after
        /// the last handler is what the control receives.
        /// </summary>
        internal void RaiseOnDirectIOEvent(object sender, _DScannerEvents_DirectIOEventEvent e) {
            if ((this._DScannerEvents_DirectIOEventEvent != null)) {
                this._DScannerEvents_DirectIOEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Works like RaiseOnDataEvent; StatusUpdate carries only lStatus and sends nothing back to
        /// the control.
        /// </summary>
        internal void RaiseOnStatusUpdateEvent(object sender, _DScannerEvents_StatusUpdateEventEvent e) {
            if ((this._DScannerEvents_StatusUpdateEventEvent != null)) {
                this._DScannerEvents_StatusUpdateEventEvent(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Argument object for DataEvent, carrying the status the control reported. The field is public
    /// and writable, but for this event nothing is copied back to the control.
    /// </summary>
    public class _DScannerEvents_DataEventEvent {
        
        /// <summary>
        ///     Parameter lStatus of type int.
        /// </summary>
        public int lStatus;

        public _DScannerEvents_DataEventEvent(int lStatus)
        {
            this.lStatus = lStatus;
        }
    }
    
    /// <summary>
    /// Argument object for ErrorEvent. Changes to the first three fields are ignored once handlers
    /// return. pErrorResponse starts with the value the control passed by reference and is the only
    /// field the multicaster copies back.
    /// </summary>
    public class _DScannerEvents_ErrorEventEvent {
        
        /// <summary>
        ///     Parameter lResultCode of type int.
        /// </summary>
        public int lResultCode;
        
        /// <summary>
        ///     Parameter lResultCodeExtended of type int.
        /// </summary>
        public int lResultCodeExtended;
        
        /// <summary>
        ///     Parameter lErrorLocus of type int.
        /// </summary>
        public int lErrorLocus;
        
        /// <summary>
        ///     Parameter pErrorResponse of type int.
        /// </summary>
        public int pErrorResponse;

        /// <summary>
        /// Parameter order matches the COM event's order, and the multicaster passes its arguments
        /// in that same order when building this object.
        /// </summary>
        public _DScannerEvents_ErrorEventEvent(int lResultCode, int lResultCodeExtended, int lErrorLocus, int pErrorResponse)
        {
            this.lResultCode = lResultCode;
            this.lResultCodeExtended = lResultCodeExtended;
            this.lErrorLocus = lErrorLocus;
            // Seeded with the incoming response. If the control passes 3 and a handler sets
            // e.pErrorResponse to 4, the control receives 4 when ErrorEvent returns.
            this.pErrorResponse = pErrorResponse;
        }
    }
    
    /// <summary>
    /// Argument object for DirectIOEvent. lEventNumber is input only, while plData and pstrString
    /// start as the control's values and whatever handlers leave in them is written back.
    /// </summary>
    public class _DScannerEvents_DirectIOEventEvent {
        
        /// <summary>
        ///     Parameter lEventNumber of type int.
        /// </summary>
        public int lEventNumber;
        
        /// <summary>
        ///     Parameter plData of type int.
        /// </summary>
        public int plData;
        
        /// <summary>
        ///     Parameter pstrString of type String.
        /// </summary>
        public string pstrString;

        public _DScannerEvents_DirectIOEventEvent(int lEventNumber, int plData, string pstrString)
        {
            this.lEventNumber = lEventNumber;
            this.plData = plData;
            this.pstrString = pstrString;
        }
    }
    
    /// <summary>
    /// Argument object for StatusUpdateEvent. Like the DataEvent one, it carries only lStatus and
    /// sends nothing back.
    /// </summary>
    public class _DScannerEvents_StatusUpdateEventEvent {
        
        /// <summary>
        ///     Parameter lStatus of type int.
        /// </summary>
        public int lStatus;

        public _DScannerEvents_StatusUpdateEventEvent(int lStatus)
        {
            this.lStatus = lStatus;
        }
    }
    
    /// <summary>
    ///     Delegate declaration.
    /// </summary>
    public delegate void _DScannerEvents_DataEventEventHandler(object sender, _DScannerEvents_DataEventEvent e);
    
    /// <summary>
    ///     Delegate declaration.
    /// </summary>
    public delegate void _DScannerEvents_DirectIOEventEventHandler(object sender, _DScannerEvents_DirectIOEventEvent e);
    
    /// <summary>
    ///     Delegate declaration.
    /// </summary>
    public delegate void _DScannerEvents_ErrorEventEventHandler(object sender, _DScannerEvents_ErrorEventEvent e);
    
    /// <summary>
    ///     Delegate declaration.
    /// </summary>
    public delegate void _DScannerEvents_StatusUpdateEventEventHandler(object sender, _DScannerEvents_StatusUpdateEventEvent e);
    
    /// <summary>
    ///     Handles Scanner events and delegates to parent.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxScannerEventMulticaster : SCANNERLib._DScannerEvents {
        
        /// <summary>
        /// The AxScanner that created this sink. Every event is forwarded to it, and it is also
        /// passed as sender, so handlers see the hosting control rather than this sink.
        /// </summary>
        private AxScanner parent;

        /// <summary>
        /// CreateSink builds a new one for each connection. The class exposes no class interface to
        /// COM, so the control reaches it through _DScannerEvents.
        /// </summary>
        public AxScannerEventMulticaster(AxScanner parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// COM calls this when the control raises DataEvent; the status is wrapped in a new
        /// argument object and forwarded with the parent as sender.
        /// </summary>
        public virtual void DataEvent(int lStatus)
        {
            _DScannerEvents_DataEventEvent e = new _DScannerEvents_DataEventEvent(lStatus);
            this.parent.RaiseOnDataEvent(parent, e);
        }

        /// <summary>
        /// pErrorResponse is a ref parameter. Its incoming value seeds the argument object,
        /// handlers may change it, and the write-back after the raise returns the result to the
        /// control. With no handlers subscribed, the incoming value goes back unchanged.
        /// </summary>
        public virtual void ErrorEvent(int lResultCode, int lResultCodeExtended, int lErrorLocus, ref int pErrorResponse)
        {
            _DScannerEvents_ErrorEventEvent e = new _DScannerEvents_ErrorEventEvent(lResultCode, lResultCodeExtended, lErrorLocus, pErrorResponse);
            this.parent.RaiseOnErrorEvent(parent, e);
            // Has to come after RaiseOnErrorEvent; done earlier, it would send back the value from
            // before the handlers ran.
            pErrorResponse = e.pErrorResponse;
        }

        /// <summary>
        /// Same round trip as ErrorEvent, for both plData and pstrString. If the control passes 10
        /// and "A" and a handler sets plData to 11, the control gets back 11 and "A".
        /// </summary>
        public virtual void DirectIOEvent(int lEventNumber, ref int plData, ref string pstrString)
        {
            _DScannerEvents_DirectIOEventEvent e = new _DScannerEvents_DirectIOEventEvent(lEventNumber, plData, pstrString);
            this.parent.RaiseOnDirectIOEvent(parent, e);
            // Both values are written back even when no handler touched them, so the control
            // always receives the argument object's current contents.
            plData = e.plData;
            pstrString = e.pstrString;
        }

        /// <summary>
        /// COM calls this for StatusUpdateEvent; the status is wrapped and forwarded, and nothing
        /// returns to the control.
        /// </summary>
        public virtual void StatusUpdateEvent(int lStatus)
        {
            _DScannerEvents_StatusUpdateEventEvent e = new _DScannerEvents_StatusUpdateEventEvent(lStatus);
            this.parent.RaiseOnStatusUpdateEvent(parent, e);
        }
    }
}
