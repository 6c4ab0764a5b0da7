using System.IO;
using System.Linq;
using SolidEdge.StandIn;
using Xunit;

namespace CSharpTests
{
    public class AddinsIconTests
    {
        /// <summary>
        /// Invokes the static Main of AddinsIcon.Module1 through reflection, so each call is one
        /// full run of the program.
        /// </summary>
        static void RunMain() =>
            System.Reflection.Assembly.Load("AddinsIcon").GetType("AddinsIcon.Module1").GetMethod("Main").Invoke(null, null);

        [Fact]
        public void AddsButtonsOnceAndUpdatesThemOnTheNextRun()
        {
            string dir = System.Windows.Forms.Application.StartupPath, xml = Path.Combine(dir, "productIconList.xml");
            // The program reads beside its start (the test host here): the files are laid there for this test.
            Directory.CreateDirectory(Path.Combine(dir, "Product"));
            Directory.CreateDirectory(Path.Combine(dir, "Images"));
            foreach (var f in new[] { @"Product/one.exe", @"Product/two.exe", @"Images/one.bmp", @"Images/two.bmp" })
                File.WriteAllText(Path.Combine(dir, f), "");
            try
            {
                File.WriteAllText(xml, @"<Products>
  <P key='B'><item name='two' position='Part' runname='two.exe' imgname='two.bmp' caption='Two' description='second' />
    <item name='broken' position='Part' runname='two.exe' imgname='two.bmp' description='no caption' /></P>
  <P key='A'><item name='far' position='Nowhere' runname='one.exe' imgname='one.bmp' caption='Far' description='no such environment' />
    <item name='one' position='Detail' runname='one.exe' imgname='one.bmp' caption='One' description='first' />
    <item name='gone' position='Detail' runname='gone.exe' imgname='one.bmp' caption='Gone' description='no program' /></P>
</Products>");
                // Restart makes a new ApplicationObject, and ComObjectAttribute hands the
                // program's new Application a proxy to Session.Current, so the program acts on
                // this very object.
                var session = Session.Restart();
                // The environment that never loads (tried for about 12 seconds) keeps none of the others from loading.
                RunMain();
                var detail = session.Environments.Item("Detail").CommandBars.Item("DORRINO Utility");
                var part = session.Environments.Item("Part").CommandBars.Item("DORRINO Utility");
                Assert.True(detail.Visible && part.Visible);
                Assert.Equal(new[] { "One" }, detail.Controls.Cast<CommandBarControl>().Select(c => c.Caption));
                var one = detail.Controls.Item(1);
                Assert.Equal(dir + @"\Product\one.exe", one.OnAction);
                Assert.Equal("One", one.TooltipText);
                Assert.Equal("first", one.DescriptionText);
                Assert.Equal(5, one.Style);
                Assert.Equal(new[] { "Two" }, part.Controls.Cast<CommandBarControl>().Select(c => c.Caption));
                Assert.True(session.Quitted);

                // A stale OnAction lets the second run show it rewrites the existing button's
                // properties.
                one.OnAction = "old";
                RunMain();
                // Both counts staying at 1 proves the second run found the bars and buttons and
                // added none.
                Assert.Equal(1, detail.Controls.Count);
                Assert.Equal(dir + @"\Product\one.exe", detail.Controls.Item(1).OnAction);
                Assert.Equal(1, part.Controls.Count);
            }
            finally
            {
                // Runs even when an assertion fails, so the next test run starts without the XML
                // or folders.
                File.Delete(xml);
                Directory.Delete(Path.Combine(dir, "Product"), true);
                Directory.Delete(Path.Combine(dir, "Images"), true);
            }
        }
    }
}
