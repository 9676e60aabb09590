#pragma warning disable 1591

namespace AxMicrosoft.Office.Interop.Owc11 {
    using Microsoft.Office.Interop.Owc11;
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// This CLSID must name the same COM class as the string passed to the base constructor. AxHost
    /// creates the control from the constructor's value, so if the two differ, the designer
    /// metadata and the running control disagree.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{0002e56b-0000-0000-c000-000000000046}")]
    [DesignTimeVisible(true)]
    public class AxDataSourceControl : AxHost {
        
        /// <summary>
        /// Typed interface to the hosted control. Only AttachInterfaces sets it. It stays null
        /// before that, and also if the cast there fails. Each forwarding member tests it before
        /// the call goes out.
        /// </summary>
        private IDataSourceControl ocx;
        
        /// <summary>
        /// Sink object made in CreateSink with a reference back to this wrapper and handed to the
        /// connection point cookie. Keeping it in a field keeps it reachable for as long as the
        /// connection lasts.
        /// </summary>
        private AxDataSourceControlEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle to the event connection. CreateSink assigns it and DetachSink calls Disconnect on
        /// it. It stays null if CreateSink failed before the assignment.
        /// </summary>
        private ConnectionPointCookie cookie;
        
        /// <summary>
        /// AxDataSourceControl
        ///</summary>
        public AxDataSourceControl() : 
                base("0002e56b-0000-0000-c000-000000000046") {
        }
        
        /// <summary>
        ///MemberName = "ConnectionString"
        ///</summary>
        [DispId(1)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ConnectionString {
            // Every property follows this pattern. The getter throws InvalidActiveXStateException,
            // naming the member and PropertyGet, while ocx is null. Otherwise it returns the
            // control's value. Nothing is cached, so each read goes to the control.
            get {
                if ((this.ocx == null)) {
                    // The member name and access kind in the exception tell the caller which call
                    // was made before the control was ready.
                    throw new AxHost.InvalidActiveXStateException("ConnectionString", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConnectionString;
            }
            // The setter throws with PropertySet instead. When ocx is set, it passes value
            // straight to the control and does no validation of its own.
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConnectionString", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConnectionString = value;
            }
        }
        
        /// <summary>
        ///MemberName = "CurrentDirectory"
        ///</summary>
        [DispId(68)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string CurrentDirectory {
            // There is only a getter, so this value cannot be set through the wrapper.
            // Browsable(false) also keeps it out of the property grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentDirectory", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentDirectory;
            }
        }
        
        /// <summary>
        ///MemberName = "UseRemoteProvider"
        ///</summary>
        [DispId(11)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool UseRemoteProvider {
            // There is no Browsable attribute here, so by default the property shows in the
            // property grid. Hidden serialization visibility still stops the designer from writing
            // code for it.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseRemoteProvider", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseRemoteProvider;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseRemoteProvider", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseRemoteProvider = value;
            }
        }
        
        /// <summary>
        ///MemberName = "Connection"
        ///</summary>
        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual ADODB.Connection Connection {
            // Read-only and hidden from the grid. It returns the ADODB.Connection reference the
            // control gives back, with no null check.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Connection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Connection;
            }
        }
        
        /// <summary>
        ///MemberName = "DataEntry"
        ///</summary>
        [DispId(10)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DataEntry {
            // A bool passed through in both directions. The wrapper keeps no copy of it, so a
            // later read returns whatever the control reports, not the last value set here.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DataEntry", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataEntry;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DataEntry", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataEntry = value;
            }
        }
        
        /// <summary>
        ///MemberName = "MaxRecords"
        ///</summary>
        [DispId(12)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MaxRecords {
            // The int goes through as it is. The wrapper does not reject zero or negative values,
            // so what they mean is left to the control.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MaxRecords", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxRecords;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MaxRecords", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MaxRecords = value;
            }
        }
        
        /// <summary>
        ///MemberName = "DefaultRecordset"
        ///</summary>
        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual ADODB.Recordset DefaultRecordset {
            // Read-only. It returns whatever ADODB.Recordset reference the control holds, and does
            // not check the result for null.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultRecordset", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultRecordset;
            }
        }
        
        /// <summary>
        ///MemberName = "SchemaRowsources"
        ///</summary>
        [DispId(20)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.SchemaRowsources SchemaRowsources {
            // Read-only accessor for the interop SchemaRowsources object. With no setter, the
            // wrapper cannot replace the object; callers work through the returned reference.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SchemaRowsources", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SchemaRowsources;
            }
        }
        
        /// <summary>
        ///MemberName = "SchemaRelationships"
        ///</summary>
        [DispId(21)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.SchemaRelationships SchemaRelationships {
            // Same read-only pattern as SchemaRowsources, returning the interop
            // SchemaRelationships object from the control.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SchemaRelationships", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SchemaRelationships;
            }
        }
        
        /// <summary>
        ///MemberName = "PageRowsources"
        ///</summary>
        [DispId(22)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.PageRowsources PageRowsources {
            // Returns the interop PageRowsources object from the control. It is hidden from the
            // grid and cannot be set.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageRowsources", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PageRowsources;
            }
        }
        
        /// <summary>
        ///MemberName = "RecordsetDefs"
        ///</summary>
        [DispId(23)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.RecordsetDefs RecordsetDefs {
            // Returns the control's RecordsetDefs object. RootRecordsetDefs below returns the same
            // interop type through a different dispatch ID.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RecordsetDefs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecordsetDefs;
            }
        }
        
        /// <summary>
        ///MemberName = "RootRecordsetDefs"
        ///</summary>
        [DispId(24)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.RecordsetDefs RootRecordsetDefs {
            // Has the same return type as RecordsetDefs but is read from the control's own
            // RootRecordsetDefs member. The two are separate reads, not one value.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RootRecordsetDefs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RootRecordsetDefs;
            }
        }
        
        /// <summary>
        ///MemberName = "PivotDefs"
        ///</summary>
        [DispId(25)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual object PivotDefs {
            // Typed as object, not as an interop type, so callers must cast the result or use late
            // binding on it.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PivotDefs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PivotDefs;
            }
        }
        
        /// <summary>
        ///MemberName = "DefaultRecordsetName"
        ///</summary>
        [DispId(60)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string DefaultRecordsetName {
            // Hidden from the property grid but still writable from code, since it has a setter. A
            // value set here goes straight to the control.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultRecordsetName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultRecordsetName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultRecordsetName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultRecordsetName = value;
            }
        }
        
        /// <summary>
        ///MemberName = "XMLData"
        ///</summary>
        [DispId(34)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string XMLData {
            // A string property with get and set. The wrapper does not parse or check the XML text
            // in either direction.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLData", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XMLData;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLData", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XMLData = value;
            }
        }
        
        /// <summary>
        ///MemberName = "GroupLevels"
        ///</summary>
        [DispId(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.GroupLevels GroupLevels {
            // Read-only access to the control's GroupLevels object. FindRelatedGroupLevel further
            // down works with single GroupLevel objects.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GroupLevels", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GroupLevels;
            }
        }
        
        /// <summary>
        ///MemberName = "Constants"
        ///</summary>
        [DispId(35)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual object Constants {
            // Like PivotDefs, this is typed as object, so callers need a cast or late binding to
            // read members from it.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Constants", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Constants;
            }
        }
        
        /// <summary>
        ///MemberName = "ElementExtensions"
        ///</summary>
        [DispId(40)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.ElementExtensions ElementExtensions {
            // Returns the interop ElementExtensions object from the control. It has no setter.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ElementExtensions", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ElementExtensions;
            }
        }
        
        /// <summary>
        ///MemberName = "IsNew"
        ///</summary>
        [DispId(70)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual bool IsNew {
            // A writable flag, even though it is hidden from the grid. Setting it goes to the
            // control without any check against the current state.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsNew", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsNew;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsNew", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsNew = value;
            }
        }
        
        /// <summary>
        ///MemberName = "RecordsetType"
        ///</summary>
        [DispId(43)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Microsoft.Office.Interop.Owc11.DscRecordsetTypeEnum RecordsetType {
            // An enum property. Any int cast to DscRecordsetTypeEnum passes through the setter,
            // because the wrapper does not check for defined values.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RecordsetType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecordsetType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RecordsetType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecordsetType = value;
            }
        }
        
        /// <summary>
        ///MemberName = "AllPageFields"
        ///</summary>
        [DispId(58)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.AllPageFields AllPageFields {
            // Read-only access to the control's AllPageFields object. DeletePageFieldIfUnused
            // below is the method that acts on page fields by name.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AllPageFields", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllPageFields;
            }
        }
        
        /// <summary>
        ///MemberName = "CurrentSection"
        ///</summary>
        [DispId(61)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.Section CurrentSection {
            // Returns the control's current Section object. GetContainingSection further down
            // finds the Section for a given element instead.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentSection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentSection;
            }
        }
        
        /// <summary>
        ///MemberName = "AllGroupingDefs"
        ///</summary>
        [DispId(63)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.AllGroupingDefs AllGroupingDefs {
            // Read-only access to the interop AllGroupingDefs object, hidden from the property
            // grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AllGroupingDefs", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllGroupingDefs;
            }
        }
        
        /// <summary>
        ///MemberName = "DisplayAlerts"
        ///</summary>
        [DispId(65)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DisplayAlerts {
            // A bool passed straight to and from the control. It has no Browsable attribute, so it
            // appears in the grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DisplayAlerts", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DisplayAlerts;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DisplayAlerts", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DisplayAlerts = value;
            }
        }
        
        /// <summary>
        ///MemberName = "DataPages"
        ///</summary>
        [DispId(69)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.DataPages DataPages {
            // Returns the control's DataPages object. It is read-only and hidden from the grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DataPages", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataPages;
            }
        }
        
        /// <summary>
        ///MemberName = "GridX"
        ///</summary>
        [DispId(75)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int GridX {
            // An int with get and set and no range check. GridY below follows the same pattern on
            // its own dispatch ID.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GridX", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridX;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GridX", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridX = value;
            }
        }
        
        /// <summary>
        ///MemberName = "GridY"
        ///</summary>
        [DispId(76)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int GridY {
            // The companion to GridX, read and written separately. Setting one does not touch the
            // other in this wrapper.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GridY", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridY;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("GridY", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridY = value;
            }
        }
        
        /// <summary>
        ///MemberName = "LoadError"
        ///</summary>
        [DispId(77)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual int LoadError {
            // A read-only int taken from the control. The wrapper does not interpret or translate
            // the number.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LoadError", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LoadError;
            }
        }
        
        /// <summary>
        ///MemberName = "DefaultControlType"
        ///</summary>
        [DispId(81)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Microsoft.Office.Interop.Owc11.DefaultControlTypeEnum DefaultControlType {
            // An enum property with get and set. Undefined enum values are not filtered before
            // they reach the control.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultControlType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultControlType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultControlType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultControlType = value;
            }
        }
        
        /// <summary>
        ///MemberName = "IsDirty"
        ///</summary>
        [DispId(82)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual bool IsDirty {
            // A writable bool. Code can set it directly, so the wrapper does not keep it in step
            // with any edits.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsDirty", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsDirty;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsDirty", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsDirty = value;
            }
        }
        
        /// <summary>
        ///MemberName = "Busy"
        ///</summary>
        [DispId(83)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual bool Busy {
            // Read-only. Each read asks the control again, so the value can change between two
            // reads.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Busy", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Busy;
            }
        }
        
        /// <summary>
        ///MemberName = "Version"
        ///</summary>
        [DispId(84)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Version {
            // A read-only string. It has no Browsable attribute, so the property grid shows it,
            // but the grid cannot change it.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Version;
            }
        }
        
        /// <summary>
        ///MemberName = "MajorVersion"
        ///</summary>
        [DispId(85)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MajorVersion {
            // Returned as an int, while MinorVersion, BuildNumber and RevisionNumber below are
            // strings. Callers should not assume those three parse as numbers.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MajorVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MajorVersion;
            }
        }
        
        /// <summary>
        ///MemberName = "MinorVersion"
        ///</summary>
        [DispId(86)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string MinorVersion {
            // A string read from the control. It is read-only and has no Browsable attribute.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MinorVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MinorVersion;
            }
        }
        
        /// <summary>
        ///MemberName = "BuildNumber"
        ///</summary>
        [DispId(87)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string BuildNumber {
            // A read-only string from the control, shown in the grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BuildNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BuildNumber;
            }
        }
        
        /// <summary>
        ///MemberName = "RevisionNumber"
        ///</summary>
        [DispId(88)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string RevisionNumber {
            // A read-only string from the control, shown in the grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RevisionNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RevisionNumber;
            }
        }
        
        /// <summary>
        ///MemberName = "IsDataModelDirty"
        ///</summary>
        [DispId(71)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual bool IsDataModelDirty {
            // A writable bool kept apart from IsDirty. The two are separate members on the
            // control, and this wrapper does not link them.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsDataModelDirty", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsDataModelDirty;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IsDataModelDirty", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsDataModelDirty = value;
            }
        }
        
        /// <summary>
        ///MemberName = "OfflineType"
        ///</summary>
        [DispId(96)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Microsoft.Office.Interop.Owc11.DscOfflineTypeEnum OfflineType {
            // An enum with get and set. Offline below is read-only, so that state can be read here
            // but not set through this wrapper.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflineType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OfflineType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflineType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OfflineType = value;
            }
        }
        
        /// <summary>
        ///MemberName = "OfflinePublication"
        ///</summary>
        [DispId(97)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string OfflinePublication {
            // A string with get and set, passed through with no check.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflinePublication", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OfflinePublication;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflinePublication", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OfflinePublication = value;
            }
        }
        
        /// <summary>
        ///MemberName = "Offline"
        ///</summary>
        [DispId(98)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Offline {
            // There is only a getter, so the offline state is read from the control and cannot be
            // set through this property.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Offline", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Offline;
            }
        }
        
        /// <summary>
        ///MemberName = "OfflineSource"
        ///</summary>
        [DispId(99)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string OfflineSource {
            // A writable string. AutoRefreshOfflineSource further down is a separate call and does
            // not read this wrapper's state.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflineSource", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OfflineSource;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OfflineSource", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OfflineSource = value;
            }
        }
        
        /// <summary>
        ///MemberName = "XMLLocation"
        ///</summary>
        [DispId(100)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Microsoft.Office.Interop.Owc11.DscXMLLocationEnum XMLLocation {
            // An enum property. Values pass to the control without any check that they are
            // defined.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLLocation", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XMLLocation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLLocation", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XMLLocation = value;
            }
        }
        
        /// <summary>
        ///MemberName = "UseXMLData"
        ///</summary>
        [DispId(101)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool UseXMLData {
            // A bool passed through in both directions. The wrapper does not coordinate it with
            // XMLData or XMLLocation.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseXMLData", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseXMLData;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UseXMLData", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseXMLData = value;
            }
        }
        
        /// <summary>
        ///MemberName = "XMLDataTarget"
        ///</summary>
        [DispId(102)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string XMLDataTarget {
            // A string with get and set, sent to the control unchanged.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLDataTarget", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XMLDataTarget;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("XMLDataTarget", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XMLDataTarget = value;
            }
        }
        
        /// <summary>
        ///MemberName = "ConnectionFile"
        ///</summary>
        [DispId(108)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ConnectionFile {
            // A string with get and set. ConnectionStringFullPath below is a separate read-only
            // member, not something computed here.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConnectionFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConnectionFile;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConnectionFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConnectionFile = value;
            }
        }
        
        /// <summary>
        ///MemberName = "DefaultRecordsetDefName"
        ///</summary>
        [DispId(110)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string DefaultRecordsetDefName {
            // A read-only string, hidden from the property grid.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultRecordsetDefName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultRecordsetDefName;
            }
        }
        
        /// <summary>
        ///MemberName = "ConnectionStringFullPath"
        ///</summary>
        [DispId(125)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string ConnectionStringFullPath {
            // A read-only string, taken straight from the control's member of the same name.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ConnectionStringFullPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConnectionStringFullPath;
            }
        }
        
        /// <summary>
        ///MemberName = "SchemaDiagrams"
        ///</summary>
        [DispId(128)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual Microsoft.Office.Interop.Owc11.SchemaDiagrams SchemaDiagrams {
            // Returns the interop SchemaDiagrams object from the control. It cannot be set.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SchemaDiagrams", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SchemaDiagrams;
            }
        }
        
        /// <summary>
        ///MemberName = "DBNSOwnerName"
        ///</summary>
        [DispId(130)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual string DBNSOwnerName {
            // A read-only string taken from the control. The wrapper does not format it.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DBNSOwnerName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DBNSOwnerName;
            }
        }
        
        /// <summary>
        ///Event _DataSourceControlEvent.Current
        ///</summary>
        public event _DataSourceControlEvent_CurrentEventHandler Current;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeExpand
        ///</summary>
        public event _DataSourceControlEvent_BeforeExpandEventHandler BeforeExpand;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeCollapse
        ///</summary>
        public event _DataSourceControlEvent_BeforeCollapseEventHandler BeforeCollapse;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeFirstPage
        ///</summary>
        public event _DataSourceControlEvent_BeforeFirstPageEventHandler BeforeFirstPage;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforePreviousPage
        ///</summary>
        public event _DataSourceControlEvent_BeforePreviousPageEventHandler BeforePreviousPage;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeNextPage
        ///</summary>
        public event _DataSourceControlEvent_BeforeNextPageEventHandler BeforeNextPage;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeLastPage
        ///</summary>
        public event _DataSourceControlEvent_BeforeLastPageEventHandler BeforeLastPage;
        
        /// <summary>
        ///Event _DataSourceControlEvent.DataError
        ///</summary>
        public event _DataSourceControlEvent_DataErrorEventHandler DataError;
        
        /// <summary>
        ///Event _DataSourceControlEvent.DataPageComplete
        ///</summary>
        public event _DataSourceControlEvent_DataPageCompleteEventHandler DataPageComplete;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeInitialBind
        ///</summary>
        public event _DataSourceControlEvent_BeforeInitialBindEventHandler BeforeInitialBind;
        
        /// <summary>
        ///Event _DataSourceControlEvent.RecordsetSaveProgress
        ///</summary>
        public event _DataSourceControlEvent_RecordsetSaveProgressEventHandler RecordsetSaveProgress;
        
        /// <summary>
        ///Event _DataSourceControlEvent.AfterDelete
        ///</summary>
        public event _DataSourceControlEvent_AfterDeleteEventHandler AfterDelete;
        
        /// <summary>
        ///Event _DataSourceControlEvent.AfterInsert
        ///</summary>
        public event _DataSourceControlEvent_AfterInsertEventHandler AfterInsert;
        
        /// <summary>
        ///Event _DataSourceControlEvent.AfterUpdate
        ///</summary>
        public event _DataSourceControlEvent_AfterUpdateEventHandler AfterUpdate;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeDelete
        ///</summary>
        public event _DataSourceControlEvent_BeforeDeleteEventHandler BeforeDelete;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeInsert
        ///</summary>
        public event _DataSourceControlEvent_BeforeInsertEventHandler BeforeInsert;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeOverwrite
        ///</summary>
        public event _DataSourceControlEvent_BeforeOverwriteEventHandler BeforeOverwrite;
        
        /// <summary>
        ///Event _DataSourceControlEvent.BeforeUpdate
        ///</summary>
        public event _DataSourceControlEvent_BeforeUpdateEventHandler BeforeUpdate;
        
        /// <summary>
        ///Event _DataSourceControlEvent.Dirty
        ///</summary>
        public event _DataSourceControlEvent_DirtyEventHandler Dirty;
        
        /// <summary>
        ///Event _DataSourceControlEvent.RecordExit
        ///</summary>
        public event _DataSourceControlEvent_RecordExitEventHandler RecordExit;
        
        /// <summary>
        ///Event _DataSourceControlEvent.Undo
        ///</summary>
        public event _DataSourceControlEvent_UndoEventHandler Undo;
        
        /// <summary>
        ///Event _DataSourceControlEvent.FocusEvent
        ///</summary>
        public event _DataSourceControlEvent_FocusEventHandler FocusEvent;
        
        /// <summary>
        /// The overload with no arguments passes RefreshType value 1, so callers who need another
        /// value must use the overload below. Like every method here, it throws
        /// InvalidActiveXStateException with MethodInvoke while ocx is null.
        /// </summary>
        public virtual void Refresh() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Refresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh(((Microsoft.Office.Interop.Owc11.RefreshType)(1)));
        }
        
        /// <summary>
        /// Passes the caller's RefreshType straight through, so any int cast to the enum reaches
        /// the control.
        /// </summary>
        public virtual void Refresh(Microsoft.Office.Interop.Owc11.RefreshType refreshType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Refresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh(refreshType);
        }
        
        /// <summary>
        /// fChild is an int, not a bool, so the caller supplies the integer the control expects.
        /// The related level comes back through ppGrouplevel, and the wrapper does not check it.
        /// </summary>
        public virtual void FindRelatedGroupLevel(Microsoft.Office.Interop.Owc11.GroupLevel pGroupLevel, int fChild, out Microsoft.Office.Interop.Owc11.GroupLevel ppGrouplevel) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FindRelatedGroupLevel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.FindRelatedGroupLevel(pGroupLevel, fChild, out ppGrouplevel);
        }
        
        /// <summary>
        /// Forwards the notification value unchanged. The wrapper does nothing of its own in
        /// response.
        /// </summary>
        public virtual void DllNotification(Microsoft.Office.Interop.Owc11.NotificationType notification) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DllNotification", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DllNotification(notification);
        }
        
        /// <summary>
        /// Forwards the flag only. The wrapper keeps no record of it, so matching true and false
        /// calls is left to the caller.
        /// </summary>
        public virtual void SuspendUndo(bool suspend) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SuspendUndo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SuspendUndo(suspend);
        }
        
        /// <summary>
        /// A call with no arguments, made straight to the control.
        /// </summary>
        public virtual void UpdateFocus() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UpdateFocus", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UpdateFocus();
        }
        
        /// <summary>
        /// The result is whatever the control reports for the given string. The wrapper does not
        /// check the connection string first.
        /// </summary>
        public virtual bool IsValidDAPProvider(string connectionString) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("IsValidDAPProvider", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsValidDAPProvider(connectionString);
            return retVal;
        }
        
        /// <summary>
        /// Leaves out the two optional precision arguments by putting Type.Missing in their slots.
        /// COM interop sends Type.Missing as an omitted optional parameter. The array has five
        /// entries because the interface method takes five arguments, as the next overload shows.
        /// </summary>
        public virtual double EuroConvert(double number, string sourceCurrency, string targetCurrency) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EuroConvert", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsAny = new object [] {
                    number,
                    sourceCurrency,
                    targetCurrency,
                    System.Type.Missing,
                    System.Type.Missing};
            System.Type targetType = typeof(IDataSourceControl);
            // Finds the method by name on the interface type, not on the runtime object. The
            // MethodInfo can then be invoked against the COM object held in ocx.
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("EuroConvert");
            double retVal;
            // Invoke returns a boxed value, which the cast unboxes to double. An exception thrown
            // by the control arrives wrapped in TargetInvocationException, unlike in the direct
            // call of the five-argument overload.
            retVal = ((double)(targetMethod.Invoke(this.ocx, paramsAny)));
            return retVal;
        }
        
        /// <summary>
        /// The precision arguments are object, so callers can pass Type.Missing for either one on
        /// its own, or real values. The call is made directly, with no reflection.
        /// </summary>
        public virtual double EuroConvert(double number, string sourceCurrency, string targetCurrency, object fullPrecision, object triangulationPrecision) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EuroConvert", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double retVal = ((double)(this.ocx.EuroConvert(number, sourceCurrency, targetCurrency, fullPrecision, triangulationPrecision)));
            return retVal;
        }
        
        /// <summary>
        /// Returns an untyped System.Array. Its element type and rank are whatever the control
        /// supplies, so callers must check them before indexing.
        /// </summary>
        public virtual System.Array GetDAPProviders() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDAPProviders", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            System.Array retVal = this.ocx.GetDAPProviders();
            return retVal;
        }
        
        /// <summary>
        /// Forwards the flag. The wrapper keeps no copy, so it cannot tell the caller the current
        /// setting.
        /// </summary>
        public virtual void SetSynchronizing(bool synchronizing) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetSynchronizing", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSynchronizing(synchronizing);
        }
        
        /// <summary>
        /// Sends the bool to the control unchanged. Nothing here stores it.
        /// </summary>
        public virtual void SetDisplayError(bool displayError) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDisplayError", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDisplayError(displayError);
        }
        
        /// <summary>
        /// Forwards the suspend flag. As with SuspendUndo, any pairing of true and false calls is
        /// up to the caller.
        /// </summary>
        public virtual void SuspendXMLReExecute(bool suspend) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SuspendXMLReExecute", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SuspendXMLReExecute(suspend);
        }
        
        /// <summary>
        /// Passes the flag to the control and stores nothing locally.
        /// </summary>
        public virtual void SetFirePropChange(bool firePropChange) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetFirePropChange", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetFirePropChange(firePropChange);
        }
        
        /// <summary>
        /// The one-argument form puts Type.Missing in place of valueIfNull and calls through
        /// reflection, for the same reason as the short EuroConvert overload.
        /// </summary>
        public virtual object Nz(object value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Nz", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsAny = new object [] {
                    value,
                    System.Type.Missing};
            System.Type targetType = typeof(IDataSourceControl);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("Nz");
            object retVal;
            // The cast to object changes nothing; the boxed result from Invoke is returned as it
            // is. Errors from the control come wrapped in TargetInvocationException.
            retVal = ((object)(targetMethod.Invoke(this.ocx, paramsAny)));
            return retVal;
        }
        
        /// <summary>
        /// A direct interface call with both arguments, so exceptions from the control are not
        /// wrapped the way they are in the reflection overload.
        /// </summary>
        public virtual object Nz(object value, object valueIfNull) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Nz", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.Nz(value, valueIfNull);
            return retVal;
        }
        
        /// <summary>
        /// A call with no arguments, forwarded as it is.
        /// </summary>
        public virtual void RefreshJetCache() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("RefreshJetCache", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefreshJetCache();
        }
        
        /// <summary>
        /// Forwards the call. The wrapper does not read OfflineSource or any other state first.
        /// </summary>
        public virtual void AutoRefreshOfflineSource() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AutoRefreshOfflineSource", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AutoRefreshOfflineSource();
        }
        
        /// <summary>
        /// The answer comes back through the out parameter, not a return value. When ocx is null,
        /// the method throws before pvfIsDsp is assigned.
        /// </summary>
        public virtual void IsDSPConnection(out bool pvfIsDsp) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("IsDSPConnection", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.IsDSPConnection(out pvfIsDsp);
        }
        
        /// <summary>
        /// Returns the DataConnectionInfo object from the control, with no null check.
        /// </summary>
        public virtual Microsoft.Office.Interop.Owc11.DataConnectionInfo UseDataFinder() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UseDataFinder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            Microsoft.Office.Interop.Owc11.DataConnectionInfo retVal = this.ocx.UseDataFinder();
            return retVal;
        }
        
        /// <summary>
        /// Both names go to the control unchanged. The wrapper does not decide whether the page
        /// field is in use.
        /// </summary>
        public virtual void DeletePageFieldIfUnused(string recordSource, string pageField) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DeletePageFieldIfUnused", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeletePageFieldIfUnused(recordSource, pageField);
        }
        
        /// <summary>
        /// Forwards the recordset name. It is not checked against DefaultRecordsetName or any other
        /// member.
        /// </summary>
        public virtual void ResetRecordset(string bstrRecordset) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ResetRecordset", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetRecordset(bstrRecordset);
        }
        
        /// <summary>
        /// The connect string comes back through an out parameter, chosen by the export type the
        /// caller passes.
        /// </summary>
        public virtual void GetExportableConnectString(Microsoft.Office.Interop.Owc11.ExportableConnectStringEnum exportType, out string connectString) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetExportableConnectString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetExportableConnectString(exportType, out connectString);
        }
        
        /// <summary>
        /// The overload with no arguments passes DscEncodingEnum value 0. Use the other overload to
        /// choose the encoding.
        /// </summary>
        public virtual void ExportXML() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExportXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExportXML(((Microsoft.Office.Interop.Owc11.DscEncodingEnum)(0)));
        }
        
        /// <summary>
        /// Forwards the chosen encoding. Values outside the enum are not rejected here.
        /// </summary>
        public virtual void ExportXML(Microsoft.Office.Interop.Owc11.DscEncodingEnum eEncoding) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExportXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExportXML(eEncoding);
        }
        
        /// <summary>
        /// Passes the name and the ADODB.Recordset reference to the control. Neither is checked for
        /// null.
        /// </summary>
        public virtual void SetRootRecordset(string recordsetName, ADODB.Recordset recordset) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetRootRecordset", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRootRecordset(recordsetName, recordset);
        }
        
        /// <summary>
        /// All four strings come back through out parameters. On the null-ocx path none of them is
        /// assigned, because the method throws first.
        /// </summary>
        public virtual void GetOfflineDisplayInfo(out string onlineServer, out string onlineDatabase, out string offlineServer, out string offlineDatabase) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetOfflineDisplayInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetOfflineDisplayInfo(out onlineServer, out onlineDatabase, out offlineServer, out offlineDatabase);
        }
        
        /// <summary>
        /// The element is typed as object and forwarded as it is. The Section result comes from the
        /// control.
        /// </summary>
        public virtual Microsoft.Office.Interop.Owc11.Section GetContainingSection(object element) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetContainingSection", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            Microsoft.Office.Interop.Owc11.Section retVal = this.ocx.GetContainingSection(element);
            return retVal;
        }
        
        /// <summary>
        /// Takes rowsources, relationships and fields as loose objects. It returns a drop rowsource
        /// and new rowsource and relationship objects through three out parameters.
        /// </summary>
        public virtual void ScriptValidate(object rowsources, object relationships, object fields, string recordsetDef, Microsoft.Office.Interop.Owc11.DscDropLocationEnum dl, Microsoft.Office.Interop.Owc11.DscDropTypeEnum dt, out string dropRowsource, out object rowsourcesOut, out object relationshipsOut) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ScriptValidate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ScriptValidate(rowsources, relationships, fields, recordsetDef, dl, dt, out dropRowsource, out rowsourcesOut, out relationshipsOut);
        }
        
        /// <summary>
        /// Like ScriptValidate, but it takes one opaque drop object instead of separate lists. It
        /// also returns how many drops there are through numberOfDrops.
        /// </summary>
        public virtual void ValidateDrop(object unknownDropGoo, string recordSetDefName, Microsoft.Office.Interop.Owc11.DscDropLocationEnum location, Microsoft.Office.Interop.Owc11.DscDropTypeEnum type, out string dropRowsource, out object rowsourcesOut, out object relationshipsOut, out int numberOfDrops) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ValidateDrop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ValidateDrop(unknownDropGoo, recordSetDefName, location, type, out dropRowsource, out rowsourcesOut, out relationshipsOut, out numberOfDrops);
        }
        
        /// <summary>
        /// The hyperlink is passed as object, with the enum choosing which part to return. The
        /// string result comes from the control.
        /// </summary>
        public virtual string HyperlinkPart(object hyperlink, Microsoft.Office.Interop.Owc11.DscHyperlinkPartEnum part) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HyperlinkPart", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.HyperlinkPart(hyperlink, part);
            return retVal;
        }
        
        /// <summary>
        /// A call with no arguments, forwarded as it is.
        /// </summary>
        public virtual void SchemaRefresh() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SchemaRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SchemaRefresh();
        }
        
        /// <summary>
        /// Both IDs go to the control unchanged. The wrapper does not check that oldID exists or
        /// that newID is unused.
        /// </summary>
        public virtual void UpdateElementID(string oldID, string newID) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UpdateElementID", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UpdateElementID(oldID, newID);
        }
        
        /// <summary>
        /// Calls the interface method named get_ProviderType through reflection, with Type.Missing
        /// as the dataMember argument, so that the optional argument is left out.
        /// </summary>
        public virtual Microsoft.Office.Interop.Owc11.ProviderType get_ProviderType() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_ProviderType", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] paramsAny = new object [] {
                    System.Type.Missing};
            System.Type targetType = typeof(IDataSourceControl);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("get_ProviderType");
            Microsoft.Office.Interop.Owc11.ProviderType retVal;
            // Unboxes the Invoke result to the ProviderType enum. Failures inside the control
            // arrive as TargetInvocationException.
            retVal = ((Microsoft.Office.Interop.Owc11.ProviderType)(targetMethod.Invoke(this.ocx, paramsAny)));
            return retVal;
        }
        
        /// <summary>
        /// The direct form, which passes the dataMember object the caller supplies.
        /// </summary>
        public virtual Microsoft.Office.Interop.Owc11.ProviderType get_ProviderType(object dataMember) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_ProviderType", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            Microsoft.Office.Interop.Owc11.ProviderType retVal = this.ocx.get_ProviderType(dataMember);
            return retVal;
        }
        
        /// <summary>
        /// A call with no arguments, forwarded as it is.
        /// </summary>
        public virtual void Reset() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Reset", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Reset();
        }
        
        /// <summary>
        /// No bounds check is made on lIndex against getDataMemberCount, so an index outside the
        /// range goes to the control as it is.
        /// </summary>
        public virtual string getDataMemberName(int lIndex) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("getDataMemberName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.getDataMemberName(lIndex);
            return retVal;
        }
        
        /// <summary>
        /// Returns the count the control reports. Use it together with getDataMemberName to list
        /// data members by index.
        /// </summary>
        public virtual int getDataMemberCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("getDataMemberCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.getDataMemberCount();
            return retVal;
        }
        
        /// <summary>
        /// Fills recordSource, sectionType and groupLevel through out parameters for the given
        /// section element.
        /// </summary>
        public virtual void GetSectionInfo(object sectionElement, out string recordSource, out Microsoft.Office.Interop.Owc11.SectTypeEnum sectionType, out Microsoft.Office.Interop.Owc11.GroupLevel groupLevel) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetSectionInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetSectionInfo(sectionElement, out recordSource, out sectionType, out groupLevel);
        }
        
        /// <summary>
        /// Forwards the record source name. The decision about whether it is unused is left to the
        /// control.
        /// </summary>
        public virtual void DeleteRecordSourceIfUnused(string recordSource) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DeleteRecordSourceIfUnused", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteRecordSourceIfUnused(recordSource);
        }
        
        /// <summary>
        /// The short overload passes ExecuteOptionEnum value -1 and DscFetchTypeEnum value 2 as
        /// defaults. Callers who need other values use the three-argument form.
        /// </summary>
        public virtual ADODB.Recordset Execute(string recordsetName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Execute", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ADODB.Recordset retVal = this.ocx.Execute(recordsetName, ((ADODB.ExecuteOptionEnum)(-1)), ((Microsoft.Office.Interop.Owc11.DscFetchTypeEnum)(2)));
            return retVal;
        }
        
        /// <summary>
        /// Passes all three arguments as given and returns the Recordset from the control.
        /// </summary>
        public virtual ADODB.Recordset Execute(string recordsetName, ADODB.ExecuteOptionEnum executeOption, Microsoft.Office.Interop.Owc11.DscFetchTypeEnum fetchType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Execute", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ADODB.Recordset retVal = this.ocx.Execute(recordsetName, executeOption, fetchType);
            return retVal;
        }
        
        /// <summary>
        /// The object is forwarded as it is. The wrapper keeps no reference to it.
        /// </summary>
        public virtual void SetDataAssistant(object dataAssistant) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDataAssistant", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDataAssistant(dataAssistant);
        }
        
        /// <summary>
        /// Forwards the advise object and the sink name. The wrapper stores neither, so it cannot
        /// list or undo registrations by itself.
        /// </summary>
        public virtual void DesignAdvise(object advise, string sinkName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DesignAdvise", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DesignAdvise(advise, sinkName);
        }
        
        /// <summary>
        /// Takes only a sink name, which goes to the control unchanged.
        /// </summary>
        public virtual void DesignUnAdvise(string sinkName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DesignUnAdvise", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DesignUnAdvise(sinkName);
        }
        
        /// <summary>
        /// Takes one opaque drop object, like ValidateDrop, plus the rowsource and relationship
        /// names to apply. It returns nothing.
        /// </summary>
        public virtual void ProcessDrop(object pUnknownDropGoo, string bstrRecordSetDefName, Microsoft.Office.Interop.Owc11.DscDropLocationEnum dl, Microsoft.Office.Interop.Owc11.DscDropTypeEnum dt, string pageRowsource, string schemaRelationship) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ProcessDrop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ProcessDrop(pUnknownDropGoo, bstrRecordSetDefName, dl, dt, pageRowsource, schemaRelationship);
        }
        
        /// <summary>
        /// The script counterpart of ProcessDrop. It takes separate rowsources, relationships and
        /// fields objects in place of one drop object, and has the same trailing name arguments.
        /// </summary>
        public virtual void ScriptDrop(object rowsources, object relationships, object fields, string bstrRecordSetDefName, Microsoft.Office.Interop.Owc11.DscDropLocationEnum dl, Microsoft.Office.Interop.Owc11.DscDropTypeEnum dt, string pageRowsource, string schemaRelationship) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ScriptDrop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ScriptDrop(rowsources, relationships, fields, bstrRecordSetDefName, dl, dt, pageRowsource, schemaRelationship);
        }
        
        /// <summary>
        /// AxHost calls this to hook up events. It depends on ocx having been set by
        /// AttachInterfaces, because the cookie connects to that object. If anything here throws,
        /// the catch discards the error, the control runs with no events, and nothing reports the
        /// failure.
        /// </summary>
        protected override void CreateSink() {
            try {
                // The sink gets this wrapper so it has a route back to the owning control. It must
                // exist before the cookie is made, since the cookie registers it.
                this.eventMulticaster = new AxDataSourceControlEventMulticaster(this);
                // ConnectionPointCookie finds the connection point for _DataSourceControlEvent on
                // the control and registers the sink there.
                this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(Microsoft.Office.Interop.Owc11._DataSourceControlEvent));
            }
            catch (System.Exception) {
            }
        }
        
        /// <summary>
        /// Disconnect unregisters the sink. If CreateSink never assigned cookie, the resulting
        /// exception is caught and dropped, so detaching never throws out of this method.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception) {
            }
        }
        
        /// <summary>
        /// GetOcx returns the underlying ActiveX object, which is cast to IDataSourceControl. If
        /// the cast fails, the catch leaves ocx null, and every property and method then throws
        /// InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((IDataSourceControl)(this.GetOcx()));
            }
            catch (System.Exception) {
            }
        }
        
        /// <summary>
        /// Passes sender and the event argument to subscribers unchanged. With no subscribers, the
        /// event is dropped without any error.
        /// </summary>
        internal void RaiseOnCurrent(object sender, _DataSourceControlEvent_CurrentEvent e) {
            if ((this.Current != null)) {
                this.Current(sender, e);
            }
        }

        /// <summary>
        /// Handlers run in the order they subscribed, as with any multicast delegate. An exception
        /// from one stops the rest and goes back to whoever called this method.
        /// </summary>
        internal void RaiseOnBeforeExpand(object sender, _DataSourceControlEvent_BeforeExpandEvent e) {
            if ((this.BeforeExpand != null)) {
                this.BeforeExpand(sender, e);
            }
        }

        /// <summary>
        /// Raised only when BeforeCollapse has subscribers. The event argument object goes to each
        /// handler as it is.
        /// </summary>
        internal void RaiseOnBeforeCollapse(object sender, _DataSourceControlEvent_BeforeCollapseEvent e) {
            if ((this.BeforeCollapse != null)) {
                this.BeforeCollapse(sender, e);
            }
        }

        /// <summary>
        /// Same guard as the other raise methods, so a missing subscriber makes this a no-op.
        /// </summary>
        internal void RaiseOnBeforeFirstPage(object sender, _DataSourceControlEvent_BeforeFirstPageEvent e) {
            if ((this.BeforeFirstPage != null)) {
                this.BeforeFirstPage(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforePreviousPage subscribers, if there are any.
        /// </summary>
        internal void RaiseOnBeforePreviousPage(object sender, _DataSourceControlEvent_BeforePreviousPageEvent e) {
            if ((this.BeforePreviousPage != null)) {
                this.BeforePreviousPage(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeNextPage subscribers. Without any, nothing happens.
        /// </summary>
        internal void RaiseOnBeforeNextPage(object sender, _DataSourceControlEvent_BeforeNextPageEvent e) {
            if ((this.BeforeNextPage != null)) {
                this.BeforeNextPage(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeLastPage subscribers, if there are any.
        /// </summary>
        internal void RaiseOnBeforeLastPage(object sender, _DataSourceControlEvent_BeforeLastPageEvent e) {
            if ((this.BeforeLastPage != null)) {
                this.BeforeLastPage(sender, e);
            }
        }

        /// <summary>
        /// Passes the DataError argument to subscribers. The wrapper does not log or handle the
        /// error itself.
        /// </summary>
        internal void RaiseOnDataError(object sender, _DataSourceControlEvent_DataErrorEvent e) {
            if ((this.DataError != null)) {
                this.DataError(sender, e);
            }
        }

        /// <summary>
        /// Forwards to DataPageComplete subscribers when there are any.
        /// </summary>
        internal void RaiseOnDataPageComplete(object sender, _DataSourceControlEvent_DataPageCompleteEvent e) {
            if ((this.DataPageComplete != null)) {
                this.DataPageComplete(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeInitialBind subscribers. Internal visibility means only code in this
        /// assembly can raise it.
        /// </summary>
        internal void RaiseOnBeforeInitialBind(object sender, _DataSourceControlEvent_BeforeInitialBindEvent e) {
            if ((this.BeforeInitialBind != null)) {
                this.BeforeInitialBind(sender, e);
            }
        }

        /// <summary>
        /// Passes each save-progress argument straight through. The wrapper does not gather or
        /// count the calls.
        /// </summary>
        internal void RaiseOnRecordsetSaveProgress(object sender, _DataSourceControlEvent_RecordsetSaveProgressEvent e) {
            if ((this.RecordsetSaveProgress != null)) {
                this.RecordsetSaveProgress(sender, e);
            }
        }

        /// <summary>
        /// Forwards to AfterDelete subscribers, if there are any.
        /// </summary>
        internal void RaiseOnAfterDelete(object sender, _DataSourceControlEvent_AfterDeleteEvent e) {
            if ((this.AfterDelete != null)) {
                this.AfterDelete(sender, e);
            }
        }

        /// <summary>
        /// Forwards to AfterInsert subscribers, if there are any.
        /// </summary>
        internal void RaiseOnAfterInsert(object sender, _DataSourceControlEvent_AfterInsertEvent e) {
            if ((this.AfterInsert != null)) {
                this.AfterInsert(sender, e);
            }
        }

        /// <summary>
        /// Forwards to AfterUpdate subscribers, if there are any.
        /// </summary>
        internal void RaiseOnAfterUpdate(object sender, _DataSourceControlEvent_AfterUpdateEvent e) {
            if ((this.AfterUpdate != null)) {
                this.AfterUpdate(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeDelete subscribers. The wrapper does not read the argument after the
        /// handlers return.
        /// </summary>
        internal void RaiseOnBeforeDelete(object sender, _DataSourceControlEvent_BeforeDeleteEvent e) {
            if ((this.BeforeDelete != null)) {
                this.BeforeDelete(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeInsert subscribers. The argument object is passed through untouched.
        /// </summary>
        internal void RaiseOnBeforeInsert(object sender, _DataSourceControlEvent_BeforeInsertEvent e) {
            if ((this.BeforeInsert != null)) {
                this.BeforeInsert(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeOverwrite subscribers, if there are any.
        /// </summary>
        internal void RaiseOnBeforeOverwrite(object sender, _DataSourceControlEvent_BeforeOverwriteEvent e) {
            if ((this.BeforeOverwrite != null)) {
                this.BeforeOverwrite(sender, e);
            }
        }

        /// <summary>
        /// Forwards to BeforeUpdate subscribers. The wrapper does not inspect what the handlers do.
        /// </summary>
        internal void RaiseOnBeforeUpdate(object sender, _DataSourceControlEvent_BeforeUpdateEvent e) {
            if ((this.BeforeUpdate != null)) {
                this.BeforeUpdate(sender, e);
            }
        }

        /// <summary>
        /// Forwards to Dirty subscribers. It does not change the IsDirty or IsDataModelDirty values
        /// read through the properties.
        /// </summary>
        internal void RaiseOnDirty(object sender, _DataSourceControlEvent_DirtyEvent e) {
            if ((this.Dirty != null)) {
                this.Dirty(sender, e);
            }
        }

        /// <summary>
        /// Forwards to RecordExit subscribers, if there are any.
        /// </summary>
        internal void RaiseOnRecordExit(object sender, _DataSourceControlEvent_RecordExitEvent e) {
            if ((this.RecordExit != null)) {
                this.RecordExit(sender, e);
            }
        }

        /// <summary>
        /// Forwards to Undo subscribers. SuspendUndo is a separate call, and this method does not
        /// check it.
        /// </summary>
        internal void RaiseOnUndo(object sender, _DataSourceControlEvent_UndoEvent e) {
            if ((this.Undo != null)) {
                this.Undo(sender, e);
            }
        }

        /// <summary>
        /// The event is named FocusEvent, not Focus, so it does not share a name with
        /// Control.Focus, which takes no arguments. It forwards only when subscribers exist.
        /// </summary>
        internal void RaiseOnFocusEvent(object sender, _DataSourceControlEvent_FocusEvent e) {
            if ((this.FocusEvent != null)) {
                this.FocusEvent(sender, e);
            }
        }
    }
}
#pragma warning restore 1591
