namespace Example {
    using AxMicrosoft.Office.Interop.Owc11;
    using System;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Does what a form using the data source control does: puts the control on the form,
    /// subscribes to an event, reads and sets a property, and prints what happened. Where no
    /// ActiveX control can be created (Mono), the wrapper's members throw
    /// InvalidActiveXStateException.
    /// </summary>
    internal static class Program {
        
        [STAThread]
        private static void Main() {
            Form form = new Form();
            form.Text = "AxDataSourceControl example";
            AxDataSourceControl dataSource = new AxDataSourceControl();
            dataSource.Current += new _DataSourceControlEvent_CurrentEventHandler(OnCurrent);
            form.Controls.Add(dataSource);
            Console.WriteLine("Added the data source control to the form and subscribed to Current.");
            try {
                // Reading Handle creates the control's window, as showing the form would.
                IntPtr handle = dataSource.Handle;
                Console.WriteLine("ActiveX control created, window " + handle);
            }
            catch (NotSupportedException ex) {
                Console.WriteLine("Creating the control's window: " + ex.GetType().FullName + ": " + ex.Message);
            }
            try {
                Console.WriteLine("ConnectionString = " + dataSource.ConnectionString);
            }
            catch (AxHost.InvalidActiveXStateException ex) {
                Console.WriteLine("Reading ConnectionString: " + ex.GetType().FullName + ": " + ex);
            }
            try {
                dataSource.MaxRecords = 100;
                Console.WriteLine("MaxRecords set to 100.");
            }
            catch (AxHost.InvalidActiveXStateException ex) {
                Console.WriteLine("Setting MaxRecords: " + ex.GetType().FullName + ": " + ex);
            }
            form.Dispose();
        }
        
        private static void OnCurrent(object sender, _DataSourceControlEvent_CurrentEvent e) {
            Console.WriteLine("Current raised by " + sender);
        }
    }
}
