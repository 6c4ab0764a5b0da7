/*
 * Tests for the CreateMCP main form. The constructor restarts the Solid Edge session and adds a
 * part document. It then sets Program's static seApp, seDoc and seDocType fields, and only after
 * that creates and shows frmMain. Tests reach the form's private controls with Field and its
 * private handlers and methods with Call, and enter grid values with FinishEditing. They read the
 * resulting MCP description back through Info. Any dialog a handler opens is answered through
 * DialogDriver.RunWithUser, and Dispose disposes the form after each test.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using CreateMCP;
using SolidEdge.StandIn;
using Xunit;
using static CSharpTests.DialogDriver;
using GeometryAxis = SELNETOR.Constants.GeometryAxisConstant;
using Process = SELNETOR.Constants.MCPProcessConstant;
using Application = System.Windows.Forms.Application;

namespace CSharpTests
{
    /// <summary>
    /// CreateMCP behind its licence check and attach: Program holds a stand-in part, as Main would
    /// after attaching, and the form's own handlers are driven as the user drives them.
    /// </summary>
    public class CreateMcpTests : IDisposable
    {
        /// <summary>
        /// Non-public instance members. These flags are used for frmMain's private fields and
        /// methods and for the private fields of SELNETOR.SE.Geometry.MCP.
        /// </summary>
        const BindingFlags Private = BindingFlags.NonPublic | BindingFlags.Instance;
        /// <summary>
        /// The part the constructor adds to the session. Tests count its coordinate systems to see
        /// whether Create placed anything.
        /// </summary>
        readonly PartDocument part = new PartDocument("Bracket.par");
        readonly frmMain form;

        public CreateMcpTests()
        {
            // The application returned here receives the part as a document.
            var app = Session.Restart();
            app.Documents.Add(part);
            // Program is looked up by name and its static fields are set with a null target.
            var program = typeof(frmMain).Assembly.GetType("CreateMCP.Program");
            program.GetField("seApp").SetValue(null, ComProxy.Wrap(app));
            program.GetField("seDoc").SetValue(null, ComProxy.Wrap(part));
            // Enum.ToObject turns the integer into the field's own enum type, because
            // FieldInfo.SetValue rejects a boxed int for an enum field.
            program.GetField("seDocType").SetValue(null, Enum.ToObject(program.GetField("seDocType").FieldType, 1));
            form = new frmMain();
            // Show raises the form's Load event before any test step runs.
            form.Show();
        }

        public void Dispose() => form.Dispose();

        /// <summary>
        /// Casts the named private field of the form. A misspelt name makes GetField return null,
        /// which fails here with a NullReferenceException.
        /// </summary>
        T Field<T>(string name) => (T)typeof(frmMain).GetField(name, Private).GetValue(form);
        /// <summary>
        /// Exceptions thrown inside the invoked method arrive wrapped in TargetInvocationException,
        /// which the 1D create test unwraps.
        /// </summary>
        object Call(string method, params object[] args) => typeof(frmMain).GetMethod(method, Private).Invoke(form, args);
        /// <summary>
        /// Evaluated anew on every read, so each assertion sees GetMCPInfo built from the grid as
        /// it is at that moment.
        /// </summary>
        SELNETOR.SE.Geometry.MCP.MCPInfomation Info => (SELNETOR.SE.Geometry.MCP.MCPInfomation)Call("GetMCPInfo");

        [Fact]
        public void GridKeepsOneRotationPerColumnAndBuildsTheMcpInfo()
        {
            var flex = Field<C1FlexGrid>("_flex");
            var offset = Field<C1FlexGrid>("_flexOffset");
            // 2D is chosen before anything is entered, because the second column's angles are only
            // accepted when it is active.
            Field<RadioButton>("_opt2").Checked = true;
            // Column 1 of rows 1 to 3 holds T, L and H. Entering 100, 50 and 20 gives the T, L and
            // H the info reports.
            flex.FinishEditing(1, 1, 100.0);
            flex.FinishEditing(2, 1, 50.0);
            flex.FinishEditing(3, 1, 20.0);
            // Row 2 gets an angle of 30, then row 1 gets 15. The later entry in the same column
            // sets row 2 back to 0.
            flex.FinishEditing(2, 2, 30.0);
            flex.FinishEditing(1, 2, 15.0);
            Assert.Equal(0.0, flex[2, 2]);
            // The offset grid's first cell sums up row 1: its size 100 and its angle 15.
            Assert.Equal("T:100/R:15", offset[1, 1]);

            var info = Info;
            Assert.Equal(SELNETOR.Constants.DimensionTypeConstant.TwoD, info.Dimension);
            Assert.Equal(new[] { 100.0, 50.0, 20.0 }, new[] { info.T, info.L, info.H });
            // The angle sits in row 1, so the info reports T_Axis, 15 degrees and the
            // first-rotation process.
            Assert.Equal(GeometryAxis.T_Axis, info.RotateAxis1);
            Assert.Equal(15.0, info.RotateAngle1);
            Assert.Equal(Process.Process_UpdateRotate1, info.Process);

            // Giving the offset an axis and a degree of 5 switches the process to the first offset
            // and reports 5 as its value.
            offset.FinishEditing(1, 2, "L");
            offset.FinishEditing(1, 3, 5.0);
            Assert.Equal(Process.Process_UpdateOffset1, Info.Process);
            Assert.Equal(5.0, Info.OffsetValue1);
            // Setting the axis back to "-" clears the degree to 0.
            offset.FinishEditing(1, 2, "-");
            Assert.Equal(0.0, offset[1, 3]);
            // With no offset axis its degree is refused.
            offset.FinishEditing(1, 3, 5.0);
            Assert.Equal(0.0, offset[1, 3]);
            // With the offset gone, the process returns to the first rotation.
            Assert.Equal(Process.Process_UpdateRotate1, Info.Process);

            // The second rotation is out of reach in 2D, and so is the axis column.
            flex.Select(1, 1);
            flex.Select(1, 3);
            flex.Select(2, 0);
            // After each refused selection the current column stays at 1, so this single check
            // covers both attempts.
            Assert.Equal(1, flex.Col);
            // 1D clears the rotations.
            Field<RadioButton>("_opt1").Checked = true;
            // Row 1's angle is back to 0, and with no rotation left the process is plain creation.
            Assert.Equal(0.0, flex[1, 2]);
            Assert.Equal(Process.Process_Create, Info.Process);
        }

        [Fact]
        public void ReloadTakesTheDocumentsMcpBackIntoTheGrid()
        {
            var flex = Field<C1FlexGrid>("_flex");
            // A 2D grid with a size and an angle, so the reload visibly clears them.
            Field<RadioButton>("_opt2").Checked = true;
            flex.FinishEditing(1, 1, 100.0);
            flex.FinishEditing(1, 2, 15.0);
            // The part has no MCP: reloading leaves a 1D grid of zeros.
            Call("_btnReload_Click", null, EventArgs.Empty);
            Assert.True(Field<RadioButton>("_opt1").Checked);
            Assert.Equal(new object[] { 0.0, 0.0 }, new[] { flex[1, 1], flex[1, 2] });
            Assert.Equal(Process.Process_Create, Info.Process);

            // Behind Load (which stops at Mono's ReleaseComObject): a 2D MCP turned about T, shown
            // again after it was turned about L instead, keeps only L's angle. Its three planes
            // exist, so none are offered.
            var mcp = new SELNETOR.SE.Geometry.MCP(SolidEdgeConstants.DocumentTypeConstants.igPartDocument, ComProxy.Wrap(part));
            // Writes a private field of this one MCP instance.
            void Set(string field, object value) => typeof(SELNETOR.SE.Geometry.MCP).GetField(field, Private).SetValue(mcp, value);
            // The origin is in metres: 0.1, 0.05 and 0.02 are what sizes of 100, 50 and 20 place
            // in the 1D create test.
            Set("m_MCPCoor", ComProxy.Wrap(part.CoordinateSystems.Add(0.1, 0.05, 0.02, 0, 0, 0, false)));
            Set("m_Dimension", SELNETOR.Constants.DimensionTypeConstant.TwoD);
            Set("m_CreatedVersion", "1.2");
            Set("m_LastModifiedVersion", "1.2");
            // RefPlanes.Item is 1-based, so passes 0 to 2 take the part's planes 1 to 3.
            for (int i = 0; i < 3; i++) mcp.RefPlanes[i] = (SolidEdgePart.RefPlane)ComProxy.Wrap(part.RefPlanes.Item(i + 1));
            foreach (var axis in new[] { GeometryAxis.Axis_T, GeometryAxis.Axis_L })
            {
                Set("m_RotateAxis1", axis);
                // The angle is 15 times the axis's enum value, so the two passes bring different
                // angles. L's angle appears as 30 below.
                Set("m_RotateAngle1", 15.0 * (int)axis);
                Call("SetReadedValue", mcp, true);
            }
            // Row 1, T's angle from the first pass, is cleared to 0, and row 2 holds L's 30.
            Assert.Equal(new object[] { 0.0, 30.0 }, new[] { flex[1, 2], flex[2, 2] });
            Assert.False(Field<CheckBox>("_chkCreateRefPlane").Enabled);
        }

        [Fact]
        public void CreateRefusesADraftMadeActive()
        {
            // The draft is added after the part. Create is then refused with a message and places
            // nothing.
            Session.Current.Documents.Add(new DraftDocument("Bracket.dft"));
            Field<RadioButton>("_opt1").Checked = true;
            Field<C1FlexGrid>("_flex").FinishEditing(1, 1, 100.0);
            string refusal = null;
            // The message box the handler opens is answered, and its text is kept for the check
            // below.
            RunWithUser(() => Call("_btnCreate_Click", null, EventArgs.Empty), w => refusal = CloseMessageBox(w));
            Assert.Contains("Assembly 또는 Part Document가 아닙니다", refusal);
            // The part still has no coordinate system.
            Assert.Equal(0, part.CoordinateSystems.Count);
        }

        [Fact]
        public void CreateRefusesA2dMcpWithoutRotationAndPlacesThe1dSystem()
        {
            var flex = Field<C1FlexGrid>("_flex");
            // A 2D MCP with no angle entered.
            Field<RadioButton>("_opt2").Checked = true;
            string refusal = null;
            RunWithUser(() => Call("_btnCreate_Click", null, EventArgs.Empty), w => refusal = CloseMessageBox(w));
            // The refusal names Rotate1, the rotation that is missing.
            Assert.Contains("Rotate1", refusal);
            Assert.Equal(0, part.CoordinateSystems.Count);

            Field<RadioButton>("_opt1").Checked = true;
            flex.FinishEditing(1, 1, 100.0);
            flex.FinishEditing(2, 1, 50.0);
            // 1D needs only the sizes T=100, L=50 and H=20.
            flex.FinishEditing(3, 1, 20.0);
            // The system is placed in metres and gets its "MCP" set; on Mono the run then stops at
            // SECommon's Marshal.ReleaseComObject, which refuses objects that aren't COM's.
            var stop = Assert.Throws<TargetInvocationException>(() => Call("_btnCreate_Click", null, EventArgs.Empty));
            Assert.IsType<ArgumentException>(stop.InnerException);
            // Item is 1-based, so this is the single system the handler placed.
            var system = (CoordinateSystem)part.CoordinateSystems.Item(1);
            // Millimetres become metres: 100, 50 and 20 become 0.1, 0.05 and 0.02.
            Assert.Equal(new[] { 0.1, 0.05, 0.02 }, system.Origin);
            Assert.Equal("MCP", ((AttributeSet)system.AttributeSets.Item(1)).Name);
        }

        [Fact]
        public void WindowPreferencesAreKeptForTheNextStart()
        {
            var bar = Field<TrackBar>("_barVisible");
            bar.Value = 7;
            // Setting Value from code does not raise Scroll, so the handler is called directly, as
            // a drag of the bar would call it.
            Call("_barVisible_Scroll", null, EventArgs.Empty);
            form.Close();
            // Pending window messages are processed before the registry is read.
            Application.DoEvents();
            var key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@"Software\YCCAD\CreateMCP");
            // The bar value 7 is stored as the string "0.7".
            Assert.Equal("0.7", key.GetValue("Opacity"));

            using (var next = new frmMain())
            {
                next.Show();
                // A fresh form reads the stored value back and starts at an opacity of 0.7,
                // checked to three places.
                Assert.Equal(0.7, next.Opacity, 3);
            }
        }
    }
}
