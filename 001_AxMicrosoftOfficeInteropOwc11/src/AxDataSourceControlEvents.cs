/*
 * Maps the data source control's COM event interface onto .NET events. Each event gets its own
 * delegate type and its own empty argument class, and one sink class implements the interface.
 * When the control calls a sink method, that method builds a fresh argument object and passes it,
 * with the wrapper, to the wrapper's matching raise method, so handlers run synchronously inside
 * the COM call. The sink's only state is the wrapper reference fixed at construction, and it must
 * be built with a non-null wrapper before any event reaches it.
 */
namespace AxMicrosoft.Office.Interop.Owc11 {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Every handler type here takes the sender as object plus its own argument class. The
    /// multicaster passes the wrapper as sender, so on that path a handler can cast the sender to
    /// AxDataSourceControl to reach the control.
    /// </summary>
    public delegate void _DataSourceControlEvent_CurrentEventHandler(object sender, _DataSourceControlEvent_CurrentEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeExpandEventHandler(object sender, _DataSourceControlEvent_BeforeExpandEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeCollapseEventHandler(object sender, _DataSourceControlEvent_BeforeCollapseEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeFirstPageEventHandler(object sender, _DataSourceControlEvent_BeforeFirstPageEvent e);
    
    public delegate void _DataSourceControlEvent_BeforePreviousPageEventHandler(object sender, _DataSourceControlEvent_BeforePreviousPageEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeNextPageEventHandler(object sender, _DataSourceControlEvent_BeforeNextPageEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeLastPageEventHandler(object sender, _DataSourceControlEvent_BeforeLastPageEvent e);
    
    /// <summary>
    /// As with the others, the argument for DataError is empty, so a handler learns only that the
    /// event fired, not which error occurred.
    /// </summary>
    public delegate void _DataSourceControlEvent_DataErrorEventHandler(object sender, _DataSourceControlEvent_DataErrorEvent e);
    
    public delegate void _DataSourceControlEvent_DataPageCompleteEventHandler(object sender, _DataSourceControlEvent_DataPageCompleteEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeInitialBindEventHandler(object sender, _DataSourceControlEvent_BeforeInitialBindEvent e);
    
    /// <summary>
    /// A handler runs once for each RecordsetSaveProgress call from the control, each time with a
    /// new empty argument, so no progress amount reaches .NET code through it.
    /// </summary>
    public delegate void _DataSourceControlEvent_RecordsetSaveProgressEventHandler(object sender, _DataSourceControlEvent_RecordsetSaveProgressEvent e);
    
    public delegate void _DataSourceControlEvent_AfterDeleteEventHandler(object sender, _DataSourceControlEvent_AfterDeleteEvent e);
    
    public delegate void _DataSourceControlEvent_AfterInsertEventHandler(object sender, _DataSourceControlEvent_AfterInsertEvent e);
    
    public delegate void _DataSourceControlEvent_AfterUpdateEventHandler(object sender, _DataSourceControlEvent_AfterUpdateEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeDeleteEventHandler(object sender, _DataSourceControlEvent_BeforeDeleteEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeInsertEventHandler(object sender, _DataSourceControlEvent_BeforeInsertEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeOverwriteEventHandler(object sender, _DataSourceControlEvent_BeforeOverwriteEvent e);
    
    public delegate void _DataSourceControlEvent_BeforeUpdateEventHandler(object sender, _DataSourceControlEvent_BeforeUpdateEvent e);
    
    public delegate void _DataSourceControlEvent_DirtyEventHandler(object sender, _DataSourceControlEvent_DirtyEvent e);
    
    public delegate void _DataSourceControlEvent_RecordExitEventHandler(object sender, _DataSourceControlEvent_RecordExitEvent e);
    
    public delegate void _DataSourceControlEvent_UndoEventHandler(object sender, _DataSourceControlEvent_UndoEvent e);
    
    /// <summary>
    /// The delegate and argument class use the plain name Focus, but the multicaster routes this
    /// event through RaiseOnFocusEvent, so renaming it means changing both places.
    /// </summary>
    public delegate void _DataSourceControlEvent_FocusEventHandler(object sender, _DataSourceControlEvent_FocusEvent e);
    
    // The wrapper reads no event arguments, so each event class carries none: a handler gets
    // one new instance per event raised.
    
    public class _DataSourceControlEvent_CurrentEvent {
    }
    
    public class _DataSourceControlEvent_BeforeExpandEvent {
    }
    
    public class _DataSourceControlEvent_BeforeCollapseEvent {
    }
    
    public class _DataSourceControlEvent_BeforeFirstPageEvent {
    }
    
    public class _DataSourceControlEvent_BeforePreviousPageEvent {
    }
    
    public class _DataSourceControlEvent_BeforeNextPageEvent {
    }
    
    public class _DataSourceControlEvent_BeforeLastPageEvent {
    }
    
    /// <summary>
    /// Empty like the rest; adding fields here has no effect unless the matching multicaster method
    /// fills them before raising.
    /// </summary>
    public class _DataSourceControlEvent_DataErrorEvent {
    }
    
    public class _DataSourceControlEvent_DataPageCompleteEvent {
    }
    
    public class _DataSourceControlEvent_BeforeInitialBindEvent {
    }
    
    public class _DataSourceControlEvent_RecordsetSaveProgressEvent {
    }
    
    public class _DataSourceControlEvent_AfterDeleteEvent {
    }
    
    public class _DataSourceControlEvent_AfterInsertEvent {
    }
    
    public class _DataSourceControlEvent_AfterUpdateEvent {
    }
    
    public class _DataSourceControlEvent_BeforeDeleteEvent {
    }
    
    public class _DataSourceControlEvent_BeforeInsertEvent {
    }
    
    public class _DataSourceControlEvent_BeforeOverwriteEvent {
    }
    
    public class _DataSourceControlEvent_BeforeUpdateEvent {
    }
    
    public class _DataSourceControlEvent_DirtyEvent {
    }
    
    public class _DataSourceControlEvent_RecordExitEvent {
    }
    
    public class _DataSourceControlEvent_UndoEvent {
    }
    
    public class _DataSourceControlEvent_FocusEvent {
    }
    
    /// <summary>
    /// The event sink that AxDataSourceControl.CreateSink connects to the control: each
    /// _DataSourceControlEvent call is raised as the wrapper event of the same name, with the
    /// wrapper as sender.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxDataSourceControlEventMulticaster : Microsoft.Office.Interop.Owc11._DataSourceControlEvent {
        
        /// <summary>
        /// The wrapper that every event is raised on and sent as sender. A null wrapper here makes
        /// every sink method throw NullReferenceException when the control calls it.
        /// </summary>
        private AxDataSourceControl parent;
        
        /// <summary>
        /// Takes the wrapper whose events this sink raises, and one sink serves one wrapper because
        /// the field is private and set only here. With ClassInterfaceType.None, COM sees the class
        /// only through the interfaces it implements, so the control reaches these methods through
        /// _DataSourceControlEvent alone.
        /// </summary>
        public AxDataSourceControlEventMulticaster(AxDataSourceControl parent) {
            this.parent = parent;
        }
        
        /// <summary>
        /// Called by the control through the interface. Because it raises synchronously, every
        /// Current handler has run before this returns to the control, and nothing here catches
        /// what a handler throws.
        /// </summary>
        public virtual void Current() {
            _DataSourceControlEvent_CurrentEvent currentEvent = new _DataSourceControlEvent_CurrentEvent();
            // The wrapper appears twice: once as the object whose event fires and once as the
            // sender handed to handlers.
            this.parent.RaiseOnCurrent(this.parent, currentEvent);
        }
        
        /// <summary>
        /// Each method below takes the same two steps as Current; only the argument class and the
        /// raise method differ.
        /// </summary>
        public virtual void BeforeExpand() {
            _DataSourceControlEvent_BeforeExpandEvent beforeExpandEvent = new _DataSourceControlEvent_BeforeExpandEvent();
            this.parent.RaiseOnBeforeExpand(this.parent, beforeExpandEvent);
        }
        
        public virtual void BeforeCollapse() {
            _DataSourceControlEvent_BeforeCollapseEvent beforeCollapseEvent = new _DataSourceControlEvent_BeforeCollapseEvent();
            this.parent.RaiseOnBeforeCollapse(this.parent, beforeCollapseEvent);
        }
        
        public virtual void BeforeFirstPage() {
            _DataSourceControlEvent_BeforeFirstPageEvent beforeFirstPageEvent = new _DataSourceControlEvent_BeforeFirstPageEvent();
            this.parent.RaiseOnBeforeFirstPage(this.parent, beforeFirstPageEvent);
        }
        
        public virtual void BeforePreviousPage() {
            _DataSourceControlEvent_BeforePreviousPageEvent beforePreviousPageEvent = new _DataSourceControlEvent_BeforePreviousPageEvent();
            this.parent.RaiseOnBeforePreviousPage(this.parent, beforePreviousPageEvent);
        }
        
        public virtual void BeforeNextPage() {
            _DataSourceControlEvent_BeforeNextPageEvent beforeNextPageEvent = new _DataSourceControlEvent_BeforeNextPageEvent();
            this.parent.RaiseOnBeforeNextPage(this.parent, beforeNextPageEvent);
        }
        
        public virtual void BeforeLastPage() {
            _DataSourceControlEvent_BeforeLastPageEvent beforeLastPageEvent = new _DataSourceControlEvent_BeforeLastPageEvent();
            this.parent.RaiseOnBeforeLastPage(this.parent, beforeLastPageEvent);
        }
        
        public virtual void DataError() {
            _DataSourceControlEvent_DataErrorEvent dataErrorEvent = new _DataSourceControlEvent_DataErrorEvent();
            this.parent.RaiseOnDataError(this.parent, dataErrorEvent);
        }
        
        public virtual void DataPageComplete() {
            _DataSourceControlEvent_DataPageCompleteEvent dataPageCompleteEvent = new _DataSourceControlEvent_DataPageCompleteEvent();
            this.parent.RaiseOnDataPageComplete(this.parent, dataPageCompleteEvent);
        }
        
        public virtual void BeforeInitialBind() {
            _DataSourceControlEvent_BeforeInitialBindEvent beforeInitialBindEvent = new _DataSourceControlEvent_BeforeInitialBindEvent();
            this.parent.RaiseOnBeforeInitialBind(this.parent, beforeInitialBindEvent);
        }
        
        /// <summary>
        /// Runs as often as the control reports save progress, and each call allocates a new
        /// argument object.
        /// </summary>
        public virtual void RecordsetSaveProgress() {
            _DataSourceControlEvent_RecordsetSaveProgressEvent recordsetSaveProgressEvent = new _DataSourceControlEvent_RecordsetSaveProgressEvent();
            this.parent.RaiseOnRecordsetSaveProgress(this.parent, recordsetSaveProgressEvent);
        }
        
        public virtual void AfterDelete() {
            _DataSourceControlEvent_AfterDeleteEvent afterDeleteEvent = new _DataSourceControlEvent_AfterDeleteEvent();
            this.parent.RaiseOnAfterDelete(this.parent, afterDeleteEvent);
        }
        
        public virtual void AfterInsert() {
            _DataSourceControlEvent_AfterInsertEvent afterInsertEvent = new _DataSourceControlEvent_AfterInsertEvent();
            this.parent.RaiseOnAfterInsert(this.parent, afterInsertEvent);
        }
        
        public virtual void AfterUpdate() {
            _DataSourceControlEvent_AfterUpdateEvent afterUpdateEvent = new _DataSourceControlEvent_AfterUpdateEvent();
            this.parent.RaiseOnAfterUpdate(this.parent, afterUpdateEvent);
        }
        
        /// <summary>
        /// The argument has no field a handler could set and the method returns nothing, so a
        /// Before handler cannot cancel the operation in the control through this argument.
        /// </summary>
        public virtual void BeforeDelete() {
            _DataSourceControlEvent_BeforeDeleteEvent beforeDeleteEvent = new _DataSourceControlEvent_BeforeDeleteEvent();
            this.parent.RaiseOnBeforeDelete(this.parent, beforeDeleteEvent);
        }
        
        public virtual void BeforeInsert() {
            _DataSourceControlEvent_BeforeInsertEvent beforeInsertEvent = new _DataSourceControlEvent_BeforeInsertEvent();
            this.parent.RaiseOnBeforeInsert(this.parent, beforeInsertEvent);
        }
        
        public virtual void BeforeOverwrite() {
            _DataSourceControlEvent_BeforeOverwriteEvent beforeOverwriteEvent = new _DataSourceControlEvent_BeforeOverwriteEvent();
            this.parent.RaiseOnBeforeOverwrite(this.parent, beforeOverwriteEvent);
        }
        
        public virtual void BeforeUpdate() {
            _DataSourceControlEvent_BeforeUpdateEvent beforeUpdateEvent = new _DataSourceControlEvent_BeforeUpdateEvent();
            this.parent.RaiseOnBeforeUpdate(this.parent, beforeUpdateEvent);
        }
        
        public virtual void Dirty() {
            _DataSourceControlEvent_DirtyEvent dirtyEvent = new _DataSourceControlEvent_DirtyEvent();
            this.parent.RaiseOnDirty(this.parent, dirtyEvent);
        }
        
        public virtual void RecordExit() {
            _DataSourceControlEvent_RecordExitEvent recordExitEvent = new _DataSourceControlEvent_RecordExitEvent();
            this.parent.RaiseOnRecordExit(this.parent, recordExitEvent);
        }
        
        public virtual void Undo() {
            _DataSourceControlEvent_UndoEvent undoEvent = new _DataSourceControlEvent_UndoEvent();
            this.parent.RaiseOnUndo(this.parent, undoEvent);
        }
        
        /// <summary>
        /// Routed to RaiseOnFocusEvent rather than RaiseOnFocus. It is the only sink method whose
        /// raise call does not follow the RaiseOn-plus-event-name pattern.
        /// </summary>
        public virtual void Focus() {
            _DataSourceControlEvent_FocusEvent focusEvent = new _DataSourceControlEvent_FocusEvent();
            this.parent.RaiseOnFocusEvent(this.parent, focusEvent);
        }
    }
}
