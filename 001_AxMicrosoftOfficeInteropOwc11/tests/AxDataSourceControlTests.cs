/*
 * Checks the wrapper without a live ActiveX control. One test expects a property get, a property
 * set and a method call to each fail with an exception naming that member. The other drives the
 * event sink by hand and checks that the handler receives the wrapper as sender and a non-null
 * argument.
 */
namespace AxMicrosoft.Office.Interop.Owc11.Tests {
    using System;
    using System.Windows.Forms;
    using Xunit;
    
    
    public class AxDataSourceControlTests {
        
        /// <summary>
        /// No ActiveX control is attached (none can be created here), so each member throws
        /// InvalidActiveXStateException, whose text names the member.
        /// </summary>
        [Fact]
        public void MembersThrowNamingThemselvesWhileNoControlIsAttached() {
            using (AxDataSourceControl dataSource = new AxDataSourceControl()) {
                Exception get = Assert.Throws<AxHost.InvalidActiveXStateException>(() => dataSource.ConnectionString);
                Exception set = Assert.Throws<AxHost.InvalidActiveXStateException>(() => dataSource.MaxRecords = 100);
                Exception invoke = Assert.Throws<AxHost.InvalidActiveXStateException>(() => dataSource.Execute("Orders"));
                Assert.Contains("ConnectionString", get.ToString());
                Assert.Contains("MaxRecords", set.ToString());
                Assert.Contains("Execute", invoke.ToString());
            }
        }
        
        [Fact]
        public void MulticasterRaisesTheEventOnTheControlWithTheControlAsSender() {
            using (AxDataSourceControl dataSource = new AxDataSourceControl()) {
                object sender = null;
                _DataSourceControlEvent_CurrentEvent args = null;
                dataSource.Current += (s, e) => { sender = s; args = e; };
                // Holding the multicaster as the COM interface and calling Current on it takes the
                // same route the control would, so the event path runs with no control attached.
                Microsoft.Office.Interop.Owc11._DataSourceControlEvent sink = new AxDataSourceControlEventMulticaster(dataSource);
                sink.Current();
                Assert.Same(dataSource, sender);
                Assert.NotNull(args);
            }
        }
    }
}
