/*
 * Main window that reads the MCP data of the active part or assembly into two grids, lets the user
 * edit it and hands it back to the MCP object to create or update the geometry. _flex holds the T,
 * L and H rows with Location, Rotate 1 and Rotate 2 columns, and _flexOffset holds two offset
 * rows. m_Dimension, set by the 1D/2D/3D options, decides which cells are editable and which
 * values GetMCPInfo sends. Before each read or create, SetActiveDocument re-checks the host and
 * may switch Program.seDoc to a newly active document. An optional assembly panel shows the
 * occurrence tree in _flexAssy, marks documents holding MCP coordinate systems and selects them in
 * the host, and window settings are saved to and restored from the current user's registry.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Win32;

using SolidEdgeFramework;
using SolidEdgePart;
using SolidEdgeGeometry;
using SolidEdgeAssembly;
using Application = System.Windows.Forms.Application;

namespace CreateMCP
{
    public partial class frmMain : C1.Win.C1Ribbon.C1RibbonForm
    {
        /// <summary>
        /// Form heights. With the assembly panel closed, hideHeight is both minimum and maximum, so
        /// the height cannot change. While the panel is open, showHeight is the minimum and
        /// maxHeight the maximum.
        /// </summary>
        private const int hideHeight = 268;
        private const int showHeight = 560;
        private const int maxHeight = 800;

        /// <summary>
        /// Host command identifiers cast to SolidEdgeCommandConstants and passed to StartCommand in
        /// SetOccurrenceSelect and SetSelectReturn.
        /// </summary>
        private const int OccurrenceViewCommand = 57872;
        private const int EditParentCommand = 40013;

        /// <summary>
        /// Current dimension, set by SetDimension from 1, 2 or 3. _flex_BeforeRowColChange compares
        /// its integer value with a column index, and GetMCPInfo tests it with &gt;= 2 for 2D and
        /// 3D.
        /// </summary>
        private SELNETOR.Constants.DimensionTypeConstant m_Dimension;
        /// <summary>
        /// Value of the _flex cell when editing began, saved by _flex_StartEdit so that
        /// _flex_AfterEdit can cancel edits that changed nothing.
        /// </summary>
        private double m_oldGridValue;
        /// <summary>
        /// True while SetShowAssyPanel resizes the form, so that frmMain_Resize does not store
        /// those code-driven heights as the user's chosen height.
        /// </summary>
        private bool isCodeSetHeight;
        /// <summary>
        /// Height restored when the assembly panel opens. It is updated by the user's resizes while
        /// the panel is visible, saved on close and reloaded in SetFormStyle.
        /// </summary>
        private int currentHeight;
        /// <summary>
        /// The MCP of the active document, read in frmMain_Load and rebuilt by each create.
        /// </summary>
        private SELNETOR.SE.Geometry.MCP mcp;

        public frmMain()
        {
            m_Dimension = SELNETOR.Constants.DimensionTypeConstant.Dimension_1D;
            m_oldGridValue = 0;
            mcp = null;

            isCodeSetHeight = false;

            // showHeight is the fallback that SetFormStyle keeps when the registry holds no
            // CurrentHeight value.
            currentHeight = showHeight;

            InitializeComponent();
        }

        /// <summary>
        /// Toggles the assembly panel and, when it opens, fills the tree with the first level only
        /// and without forcing a reload. If the active assembly has not changed since the last
        /// build, the existing tree stays as it was.
        /// </summary>
        private void _btnAssy_Click(object sender, EventArgs e)
        {
            SetShowAssyPanel(!_panAssy.Visible);
            if (_panAssy.Visible)
            {
                try
                {
                    // Program.seDoc is cast to an assembly here; any failure, including a cast
                    // error, is swallowed by the empty catch.
                    SetAssyStructure((SolidEdgeAssembly.AssemblyDocument)Program.seDoc, true, true, false);
                }
                catch { }
            }
        }

        private void _btnCreate_Click(object sender, EventArgs e)
        {
            Create();
        }

        private void _btnReload_Click(object sender, EventArgs e)
        {
            MCPLoad(true);
        }

        private void _barVisible_Scroll(object sender, EventArgs e)
        {
            // The track bar runs from 2 (set in the designer) to the default maximum of 10, giving
            // opacity 0.2 to 1.0; for example, value 7 gives 0.7.
            Opacity = _barVisible.Value * 0.1;
        }

        /// <summary>
        /// Keeps at most one non-zero angle per rotation column and mirrors the chosen rotation
        /// into the Info cell of the matching offset row. Column 2 (Rotate 1) maps to offset row 1
        /// and column 3 (Rotate 2) to offset row 2, hence e.Col - 1. Changing a location refreshes
        /// the Info text of the rotations that row carries.
        /// </summary>
        private void _flex_AfterEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            string strValue = "";    
            // An edit that leaves the value as it was is cancelled, so neither the offset info nor
            // the label is rewritten.
            if ((double)_flex[e.Row, e.Col] == m_oldGridValue) { e.Cancel = true; return; }

            if (e.Col == 2 || e.Col == 3)
            {
                // Rows 1 to 3 are T, L and H. Zeroing the other rows makes the edited row the only
                // rotation axis in that column, which matters because GetMCPInfo takes the first
                // non-zero row in T, L, H order.
                for (int i = 1; i <= 3; i++) if (i != e.Row) _flex[i, e.Col] = 0.0;

                if ((double)_flex[e.Row, e.Col] != 0)
                {
                    // For example, entering 30 in row L of Rotate 1 with location 150 writes
                    // "L:150/R:30" into _flexOffset[1, 1]. A zero angle leaves the Info cell
                    // untouched.
                    strValue = _flex[e.Row, 0].ToString() + ":" + _flex[e.Row, 1]?.ToString() + "/R:" + _flex[e.Row, e.Col].ToString();

                    _flexOffset[e.Col - 1, 1] = strValue;
                }
            }
            else if (e.Col == 1)
            {
                // A new location is copied into each offset Info cell whose rotation sits on this
                // row, so the text keeps the current location.
                if ((double)_flex[e.Row, 2] != 0)
                {
                    strValue = _flex[e.Row, 0].ToString() + ":" + _flex[e.Row, 1]?.ToString() + "/R:" + _flex[e.Row, 2].ToString();

                    _flexOffset[1, 1] = strValue;
                }

                if ((double)_flex[e.Row, 3] != 0)
                {
                    strValue = _flex[e.Row, 0].ToString() + ":" + _flex[e.Row, 1]?.ToString() + "/R:" + _flex[e.Row, 3].ToString();

                    _flexOffset[2, 1] = strValue;
                }
            }

            SetMessageLabel();
        }

        private void _flex_BeforeEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            if (e.Col == 3)
                if (_flex[e.Row, 2].Equals("0")) { e.Cancel = true; }
        }

        /// <summary>
        /// Keeps the cursor off the Axis column 0 and off columns beyond the current dimension. 1D
        /// allows only Location (column 1), 2D adds Rotate 1 (column 2) and 3D adds Rotate 2
        /// (column 3).
        /// </summary>
        private void _flex_BeforeRowColChange(object sender, C1.Win.C1FlexGrid.RangeEventArgs e)
        {
            if (e.NewRange.c1 == 0) e.Cancel = true;
            if (e.NewRange.c1 > (int)m_Dimension) e.Cancel = true;
        }
        
        /// <summary>
        /// Stores the starting value for the unchanged check in _flex_AfterEdit. The cast relies on
        /// the cells holding doubles, as SetStyleMCPGrid and SetDimension initialise them.
        /// </summary>
        private void _flex_StartEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            if (e.Col == 1 && e.Row == 5) { e.Cancel = true; }
            m_oldGridValue = (double)_flex[e.Row, e.Col];
        }

        /// <summary>
        /// Choosing "-" as an offset axis resets that row's degree to 0, so GetMCPInfo never sees a
        /// degree without an axis. The count in the label is then refreshed.
        /// </summary>
        private void _flexOffset_AfterEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            if (e.Col == 2 && (string)_flexOffset[e.Row, e.Col] == "-") _flexOffset[e.Row, 3] = 0.0;

            SetMessageLabel();
        }

        /// <summary>
        /// A degree cannot be entered while its row's axis is "-", which matches the reset done in
        /// _flexOffset_AfterEdit.
        /// </summary>
        private void _flexOffset_StartEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            if (e.Col == 3 && (string)_flexOffset[e.Row, 2] == "-") { e.Cancel = true; }
        }

        /// <summary>
        /// Same toggle as the Ctrl+T shortcut in frmMain_KeyDown.
        /// </summary>
        private void _llTopMost_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            SetTopMostState(!TopMost);
        }

        private void _opt1_CheckedChanged(object sender, EventArgs e)
        {
            SetDimension(1);
        }

        private void _opt2_CheckedChanged(object sender, EventArgs e)
        {
            SetDimension(2);
        }

        private void _opt3_CheckedChanged(object sender, EventArgs e)
        {
            SetDimension(3);
        }

        /// <summary>
        /// Saves the window settings under a per-user registry key that SetFormStyle reads on the
        /// next start. A left or top position outside the first screen's bounds is saved as 0; for
        /// example, Left = 2000 on a 1920-pixel-wide first screen becomes 0, so the window reopens
        /// on that screen.
        /// </summary>
        private void frmMain_FormClosed(object sender, FormClosedEventArgs e)
        {
            int maxscreenWidth = System.Windows.Forms.Screen.AllScreens[0].Bounds.Size.Width;
            int maxscreenHeight = System.Windows.Forms.Screen.AllScreens[0].Bounds.Size.Height;
            int locationX = this.Left;
            int locationY = this.Top;

            if (this.Left >= maxscreenWidth || this.Left < 0) locationX = 0;
            if (this.Top >= maxscreenHeight || this.Top < 0) locationY = 0;

            RegistryKey rKey = Registry.CurrentUser;
            RegistryKey rSubKey = rKey.CreateSubKey("Software\\YCCAD\\" + Application.ProductName);

            // SetValue stores the bool and double values as strings, so SetFormStyle reads them
            // back with bool.Parse and double.Parse. The int values are stored as DWORDs and read
            // back by a cast.
            rSubKey.SetValue("TopMost", TopMost);
            rSubKey.SetValue("Opacity", Opacity);
            rSubKey.SetValue("Left", locationX);
            rSubKey.SetValue("Top", locationY);
            rSubKey.SetValue("CreatePlane", _chkCreateRefPlane.Checked);
            rSubKey.SetValue("CurrentHeight", currentHeight);

            rSubKey.Close();
            rKey.Close();
        }

        /// <summary>
        /// KeyPreview is on in the designer, so these shortcuts reach the form whatever control has
        /// focus. Key value 82 is R (create) and 84 is T (top-most), as the tooltips state.
        /// </summary>
        private void frmMain_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Modifiers == Keys.Control && e.KeyValue == 82) Create();
            if (e.Modifiers == Keys.Control && e.KeyValue == 84) SetTopMostState(!TopMost);
        }

        private void frmMain_Load(object sender, EventArgs e)
        {
            // SetFormStyle builds the grids and restores the settings before the MCP is read,
            // because SetReadedValue writes into grid cells that SetStyleMCPGrid creates.
            SetFormStyle();

            mcp = new SELNETOR.SE.Geometry.MCP(Program.seDocType, (SolidEdgeFramework.SolidEdgeDocument)Program.seDoc);
            SetReadedValue(mcp, true);

            _lblBuild.Text = "Build " + Application.ProductVersion;

            // Switching to Custom makes the grids draw with their own Styles, including those set
            // by SetDimension, instead of the Office2007Blue theme set in the designer.
            _flex.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom;
            _flexAssy.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom;
            _flexOffset.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom;
        }

        /// <summary>
        /// Only resizes made while the panel is open and outside SetShowAssyPanel update
        /// currentHeight, so the saved height is always a user-chosen open-panel height.
        /// </summary>
        private void frmMain_Resize(object sender, EventArgs e)
        {
            if (_panAssy.Visible)
                if(!isCodeSetHeight) currentHeight = Height;
        }

        #region Methods

        /// <summary>
        /// Refreshes the active document, builds the request with GetMCPInfo and calls mcp.Create,
        /// then re-reads the grids from the result. 2D requires a non-zero Rotate 1 angle and 3D a
        /// non-zero Rotate 2 angle. A zero angle or a failed SetActiveDocument falls through to the
        /// message box at the end with the reason.
        /// </summary>
        private void Create()
        {
            bool createRefPlane = false;
            string msg = "";

            // Reference planes are requested only when the checkbox is both enabled and checked;
            // SetReadedValue disables it for assemblies and when all three planes already exist.
            if (_chkCreateRefPlane.Enabled)
                if (_chkCreateRefPlane.Checked) createRefPlane = true;

            // SetActiveDocument may switch Program.seDoc to a newly activated document, and the
            // Create calls below pass that document.
            if (SetActiveDocument(out msg))
            {
                SELNETOR.SE.Geometry.MCP.MCPInfomation mcpInfo = GetMCPInfo();

                if (mcpInfo.Dimension == SELNETOR.Constants.DimensionTypeConstant.Dimension_2D)
                {
                    if (mcpInfo.RotateAngle1 == 0)
                    {
                        msg = "Rotate1 값이 지정되지 않았습니다.\n";
                        msg += "Rotate1 값을 지정한 후 다시 시도 하십시오.";
                    }
                    else
                    {
                        // The create and the re-read run between Register and Revoke of the
                        // message filter; the three branches differ only in the angle check before
                        // this sequence.
                        SELNETOR.Windows.MessageFilter.Register();
                        mcp.Create(Program.seDoc, mcpInfo, createRefPlane);
                        SetReadedValue(mcp, true);
                        SELNETOR.Windows.MessageFilter.Revoke();
                        return;
                    }
                }
                else if (mcpInfo.Dimension == SELNETOR.Constants.DimensionTypeConstant.Dimension_3D)
                {
                    if (mcpInfo.RotateAngle2 == 0)
                    {
                        msg = "Rotate2 값이 지정되지 않았습니다.\n";
                        msg += "Rotate2 값을 지정한 후 다시 시도 하십시오.";
                    }
                    else
                    {
                        SELNETOR.Windows.MessageFilter.Register();
                        mcp.Create(Program.seDoc, mcpInfo, createRefPlane);
                        SetReadedValue(mcp, true);
                        SELNETOR.Windows.MessageFilter.Revoke();
                        return;
                    }
                }
                else
                {
                    SELNETOR.Windows.MessageFilter.Register();
                    mcp.Create(Program.seDoc, mcpInfo, createRefPlane);
                    SetReadedValue(mcp, true);
                    SELNETOR.Windows.MessageFilter.Revoke();
                    return;
                }

                
            }

            // Reached only when a check failed; msg holds either SetActiveDocument's reason or the
            // missing-rotation text.
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            return;
        }

        /// <summary>
        /// Rebuilds mcp from whatever document SetActiveDocument settles on, so a reload after
        /// switching documents in the host follows the switch.
        /// </summary>
        private void MCPLoad(bool sync)
        {
            string msg;
            if (SetActiveDocument(out msg))
            {
                mcp = new SELNETOR.SE.Geometry.MCP(Program.seDocType, (SolidEdgeFramework.SolidEdgeDocument)Program.seDoc);
                SetReadedValue(mcp, sync);
            }
            else
            {
                MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }

            return;
        }

        /// <summary>
        /// Inverse of the offset-axis switch in GetMCPInfo: T, L and H map to entries of the
        /// "-|T|L|H" combo in _flexOffset column 2, and any other axis maps to "-".
        /// </summary>
        private string GetAxisString(SELNETOR.Constants.GeometryAxisConstant Axis)
        {
            string axis = "";
            switch (Axis)
            {
                case SELNETOR.Constants.GeometryAxisConstant.Axis_T: axis = "T"; break;
                case SELNETOR.Constants.GeometryAxisConstant.Axis_L: axis = "L"; break;
                case SELNETOR.Constants.GeometryAxisConstant.Axis_H: axis = "H"; break;
                default: axis = "-"; break;
            }
            return axis;
        }

        /// <summary>
        /// Builds the request from the grids; the location always comes from column 1 of _flex. In
        /// 2D and 3D, rotation 1 and offset 1 come from column 2 and offset row 1; in 3D, rotation
        /// 2 and offset 2 also come from column 3 and offset row 2. Process starts as
        /// Process_Create, and each later step that applies overwrites it. For example, 3D with
        /// Rotate 1 on L, Rotate 2 on H and both offsets 0 ends with Process_UpdateRotate2.
        /// </summary>
        private SELNETOR.SE.Geometry.MCP.MCPInfomation GetMCPInfo()
        {
            SELNETOR.SE.Geometry.MCP.MCPInfomation mcpInfo = new SELNETOR.SE.Geometry.MCP.MCPInfomation();
            
            mcpInfo.Dimension = m_Dimension;
            mcpInfo.Document = Program.seDoc;

            mcpInfo.T = (double)_flex[1, 1];
            mcpInfo.L = (double)_flex[2, 1];
            mcpInfo.H = (double)_flex[3, 1];


            mcpInfo.Process = SELNETOR.Constants.MCPProcessConstant.Process_Create;

            // 2D, 3D
            if ((int)m_Dimension >= 2)
            {
                // The first non-zero row in T, L, H order becomes the axis; _flex_AfterEdit keeps
                // only one non-zero row per column, so normally there is a single candidate.
                if ((double)_flex[1, 2] != 0)
                {
                    mcpInfo.RotateAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_T;
                    mcpInfo.RotateAngle1 = (double)_flex[1, 2];
                }
                else if ((double)_flex[2, 2] != 0)
                {
                    mcpInfo.RotateAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_L;
                    mcpInfo.RotateAngle1 = (double)_flex[2, 2];
                }
                else if ((double)_flex[3, 2] != 0)
                {
                    mcpInfo.RotateAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_H;
                    mcpInfo.RotateAngle1 = (double)_flex[3, 2];
                }
                else
                {
                    mcpInfo.RotateAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_Nothing;
                    mcpInfo.RotateAngle1 = 0.0;
                }

                switch (_flexOffset[1, 2].ToString())
                {
                    case "T": mcpInfo.OffsetAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_T; break;
                    case "L": mcpInfo.OffsetAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_L; break;
                    case "H": mcpInfo.OffsetAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_H; break;
                    default: mcpInfo.OffsetAxis1 = SELNETOR.Constants.GeometryAxisConstant.Axis_Nothing; break;
                }

                // A rotation upgrades Process from create to Rotate1; an offset found next
                // replaces that with Offset1.
                if (mcpInfo.RotateAxis1 > 0) mcpInfo.Process = SELNETOR.Constants.MCPProcessConstant.Process_UpdateRotate1;
                // An offset counts only with a non-zero degree and an axis other than "-".
                if ((double)_flexOffset[1,3] != 0 && mcpInfo.OffsetAxis1 > 0)
                {
                    mcpInfo.OffsetValue1 = (double)_flexOffset[1,3] ;
                    mcpInfo.Process = SELNETOR.Constants.MCPProcessConstant.Process_UpdateOffset1;
                }

                // Rotate 2 and offset 2 are read only in 3D; in 2D they keep the defaults of a new
                // MCPInfomation.
                if (m_Dimension == SELNETOR.Constants.DimensionTypeConstant.Dimension_3D)
                {
                    if ((double)_flex[1, 3] != 0)
                    {
                        mcpInfo.RotateAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_T;
                        mcpInfo.RotateAngle2 = (double)_flex[1, 3];
                    }
                    else if ((double)_flex[2, 3] != 0)
                    {
                        mcpInfo.RotateAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_L;
                        mcpInfo.RotateAngle2 = (double)_flex[2, 3];
                    }
                    else if ((double)_flex[3, 3] != 0)
                    {
                        mcpInfo.RotateAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_H;
                        mcpInfo.RotateAngle2 = (double)_flex[3, 3];
                    }
                    else
                    {
                        mcpInfo.RotateAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_Nothing;
                        mcpInfo.RotateAngle2 = 0.0;
                    }

                    switch (_flexOffset[2, 2].ToString())
                    {
                        case "T": mcpInfo.OffsetAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_T; break;
                        case "L": mcpInfo.OffsetAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_L; break;
                        case "H": mcpInfo.OffsetAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_H; break;
                        default: mcpInfo.OffsetAxis2 = SELNETOR.Constants.GeometryAxisConstant.Axis_Nothing; break;
                    }

                    if (mcpInfo.RotateAxis2 > 0) mcpInfo.Process = SELNETOR.Constants.MCPProcessConstant.Process_UpdateRotate2;
                    if ((double)_flexOffset[2, 3] != 0 && mcpInfo.OffsetAxis2 > 0)
                    {
                        mcpInfo.OffsetValue2 = (double)_flexOffset[2, 3];
                        mcpInfo.Process = SELNETOR.Constants.MCPProcessConstant.Process_UpdateOffset2;
                    }
                }
            }

            return mcpInfo;
        }

        /// <summary>
        /// Checks the host before any read or write and returns false with the reason in msg when
        /// work cannot go on. It first reads the stored document's Type; an exception there means
        /// that document was closed or the connection to the host was lost. It then requires the
        /// active document to be a part or an assembly. If a different document has become active,
        /// it replaces Program.seDoc and seDocType and shows the new name in the title bar, so
        /// every later caller works on that document.
        /// </summary>
        private Boolean SetActiveDocument(out string msg)
        {
            msg = "";

            SELNETOR.Windows.MessageFilter.Register();
            // With no documents open, control goes straight to the no-document message in the else
            // branch.
            if (Program.seApp.Documents.Count != 0)
            {
                try
                {
                    // Reading Type through the stored reference tests that the reference still
                    // points to a live document; it also refreshes seDocType.
                    SolidEdgeDocument doc = (SolidEdgeDocument)Program.seDoc;
                    Program.seDocType = (SolidEdgeConstants.DocumentTypeConstants)doc.Type;
                }
                catch 
                {
                    msg = "이전 문서가 닫혔거나 Solid Edge와의 연결이 끊겼습니다.\n";
                    msg += "프로그램을 재실행하는 것을 권장합니다.";
                    return false;
                }

                // The type tested here is the active document's: the stored document's, or that of
                // a document that became active since then.
                var activeType = Program.seDoc.Equals(Program.seApp.ActiveDocument) ? Program.seDocType
                    : (SolidEdgeConstants.DocumentTypeConstants)((SolidEdgeDocument)Program.seApp.ActiveDocument).Type;
                if (activeType == SolidEdgeConstants.DocumentTypeConstants.igPartDocument ||
                    activeType == SolidEdgeConstants.DocumentTypeConstants.igAssemblyDocument)
                {
                    // A mismatch means the user activated another document since the last call;
                    // that document's Type and Name are read by late binding.
                    if (!Program.seDoc.Equals(Program.seApp.ActiveDocument))
                    {
                        Program.seDoc = Program.seApp.ActiveDocument;
                        Program.seDocType = (SolidEdgeConstants.DocumentTypeConstants)Program.seDoc.GetType().InvokeMember(
                                                        "Type",
                                                        System.Reflection.BindingFlags.GetProperty,
                                                        null,
                                                        Program.seApp.ActiveDocument,
                                                        null);

                        string strNm = (string)Program.seDoc.GetType().InvokeMember(
                                                        "Name",
                                                        System.Reflection.BindingFlags.GetProperty,
                                                        null,
                                                        Program.seApp.ActiveDocument,
                                                        null);

                        this.Text = Application.ProductName + " - [" + strNm + "]";
                    }
                    
                    return true;
                }
                else
                {
                    msg = "Solid Edge Application에 오픈된 문서가 Assembly 또는 Part Document가 아닙니다.\n";
                    msg += "MCP를 생성할 Assembly 또는 Part Document를 활성화 한 후 다시 시도 하십시오.";
                    return false;
                }
            }
            else
            {
                msg = "Solid Edge Application에 오픈된 문서가 존재하지 않습니다.\n";
                msg += "MCP를 생성할 Assembly 또는 Part Document를 오픈하신 후 다시 시도 하십시오.";
                return false;
            }
        }

        /// <summary>
        /// Returns true as soon as any coordinate system of the document carries a true "MCP"
        /// attribute, and false otherwise. CoordinateSystems is reached by late binding, so the
        /// method takes part and assembly documents alike.
        /// </summary>
        private bool isMCPDocument(object SEDocument)
        {
            bool result = false;
            CoordinateSystem fsCoor = null;
            CoordinateSystems collCoor = null;
            collCoor = (CoordinateSystems)SEDocument.GetType().InvokeMember(
                                            "CoordinateSystems",
                                            System.Reflection.BindingFlags.GetProperty,
                                            null,
                                            SEDocument,
                                            null);

            if (collCoor == null) return false;


            // The host collection is indexed from 1, so j runs from 1 to Count inclusive.
            for (int j = 1; j <= collCoor.Count; j++)
            {
                fsCoor = collCoor.Item(j);

                result = GetAttributeValue(ref fsCoor, "MCP", "MCP");
                if (result) return true;
            }

            return false;

        }

        /// <summary>
        /// Reads attribute set AttributeSetIndex, then attribute AttributeIndex on Feature, and
        /// returns its Value as a bool. A missing set or attribute, or a value that is not a bool,
        /// throws inside the try and is turned into false.
        /// </summary>
        public static bool GetAttributeValue(ref CoordinateSystem Feature, string AttributeSetIndex, string AttributeIndex)
        {
            SolidEdgeFramework.AttributeSets _AttributeSets = null;
            SolidEdgeFramework.AttributeSet _AttributeSet = null;
            SolidEdgeFramework.Attribute _Attribute = null;
            try
            {
                _AttributeSets = Feature.AttributeSets;
                _AttributeSet = _AttributeSets.Item(AttributeSetIndex);
                _Attribute = _AttributeSet.Item(AttributeIndex);

                return (bool)_Attribute.Value;
            }
            catch { return false; }
            finally
            {
                // The three COM wrappers are released whether the read succeeded or not, in
                // reverse order of acquisition; Feature itself is left to the caller.
                if (_Attribute != null) { System.Runtime.InteropServices.Marshal.ReleaseComObject(_Attribute); _Attribute = null; }
                if (_AttributeSet != null) { System.Runtime.InteropServices.Marshal.ReleaseComObject(_AttributeSet); _AttributeSet = null; }
                if (_AttributeSets != null) { System.Runtime.InteropServices.Marshal.ReleaseComObject(_AttributeSets); _AttributeSets = null; }
            }
        }

        /// <summary>
        /// Rebuilds the tree from its root: clears _flexAssy down to its header row, inserts the
        /// assembly as row 1 at level 0 with the document as user data, and adds children through
        /// the recursive overload. With forceLoad false, the rebuild happens only when the active
        /// document is an assembly whose full path differs from the root already in row 1.
        /// firstLevelOnly true loads only direct occurrences; false recurses into every
        /// sub-assembly.
        /// </summary>
        private void SetAssyStructure(SolidEdgeAssembly.AssemblyDocument Document,
                            bool isRoot, bool firstLevelOnly, bool forceLoad)
        {
            C1.Win.C1FlexGrid.Row tRow;
            string strMsg;
            string strCurDocName = "";
            string strPrevDocName = "";
            int n = 0;
            SolidEdgeFramework.DocumentTypeConstants nDocType;
            bool valid = false;

            if (_flexAssy.Rows.Count > 1)
            {
                // Row 1 holds the root document of the previous build; its FullName decides
                // whether the assembly changed.
                Object objSEDoc = _flexAssy.GetUserData(1, 0);
                try
                {
                    strPrevDocName = (string)objSEDoc.GetType().InvokeMember(
                                            "FullName",
                                            System.Reflection.BindingFlags.GetProperty,
                                            null,
                                            objSEDoc,
                                            null);
                }
                catch { }
            }

            if (SetActiveDocument(out strMsg))
            {
                nDocType = (DocumentTypeConstants)Program.seApp.ActiveDocument.GetType().InvokeMember(
                                                "Type",
                                                System.Reflection.BindingFlags.GetProperty,
                                                null,
                                                Program.seApp.ActiveDocument,
                                                null);
                if (nDocType == SolidEdgeFramework.DocumentTypeConstants.igAssemblyDocument)
                {
                    // The tree is built from the active assembly, the one checked here.
                    Document = (SolidEdgeAssembly.AssemblyDocument)Program.seDoc;
                    strCurDocName = (string)Program.seDoc.GetType().InvokeMember(
                                                        "FullName",
                                                        System.Reflection.BindingFlags.GetProperty,
                                                        null,
                                                        Program.seDoc,
                                                        null);

                    // Equal paths, or an empty current path, leave valid false.
                    if (strCurDocName != strPrevDocName && strCurDocName != "") valid = true;
                }
            }


            // With forceLoad true, as the reload buttons pass, the tree is rebuilt even when the
            // assembly is unchanged.
            if (valid | forceLoad)
            {
                // Rows.Count = 1 drops every row but the header before the new root is inserted.
                _flexAssy.Rows.Count = 1;

                if (isRoot)
                {
                    n = 1;
                    tRow = this._flexAssy.Rows.Insert(n);
                    tRow.IsNode = true;
                    tRow.Node.Level = 0;
                    _flexAssy[n, 0] = Document.Name;
                    _flexAssy.SetUserData(n, 0, Document);
                    // Image 0 marks an assembly; image 2 in column 1 marks a document holding an
                    // MCP coordinate system.
                    _flexAssy.SetCellImage(n, 0, imgLst.Images[0]);

                    if (isMCPDocument(Document)) _flexAssy.SetCellImage(n, 1, imgLst.Images[2]);

                    SetAssyStructure(Document, n, !firstLevelOnly);
                }
            }
        }

        /// <summary>
        /// Inserts the occurrences of Document as children of row parentNodeIndex, one level
        /// deeper, and recurses into sub-assemblies when IncludeNextLevel is true. Only a call with
        /// topAssy true drives the progress bar, so nested calls leave it alone. Each child row
        /// stores its Occurrence as user data, which SetOccurrenceSelect, SetReference and
        /// _flexAssy_StartEdit read back.
        /// </summary>
        private void SetAssyStructure(SolidEdgeAssembly.AssemblyDocument Document, int parentNodeIndex,
                                        Boolean IncludeNextLevel, Boolean topAssy = true)
        {
            C1.Win.C1FlexGrid.Row newRow;
            int insRow = 0;
            int i = 0;
            Object oDocument = null;
            SolidEdgeAssembly.Occurrences oOccurs = null;

            // A parent that already has children returns without change, so expanding the same
            // node twice adds nothing.
            if (parentNodeIndex < _flexAssy.Rows.Count - 1) // 대상 노드가 하부노드를 가지고 있는지 확인한다.
                if (_flexAssy.Rows[parentNodeIndex].Node.Level < _flexAssy.Rows[parentNodeIndex + 1].Node.Level) return;

            oOccurs = Document.Occurrences;

            if (topAssy)
            {
                // progress bar control
                if (_pgBar.Value > oOccurs.Count) _pgBar.Value = i;
                // Maximum is the number of direct occurrences, and each one, new or skipped,
                // advances the bar by one.
                _pgBar.Maximum = oOccurs.Count;

                _pgBar.Visible = true;
                // DoEvents processes pending window messages, so the bar is drawn while the COM
                // walk runs.
                Application.DoEvents();
            }

            string strDocName;
            int existRow;
            // Occurrences are walked from last to first, and each new row goes directly below the
            // parent. The rows therefore end up in the collection's original order, and a
            // sub-assembly's children stay below it.
            for (int j = oOccurs.Count; j >= 1; j--)
            {
                oDocument = oOccurs.Item(j).OccurrenceDocument;
                strDocName = (string)oDocument.GetType().InvokeMember(
                                            "Name",
                                            System.Reflection.BindingFlags.GetProperty,
                                            null,
                                            oDocument,
                                            null);

                // Only the first row found with this name is tested. If its parent is this node,
                // the occurrence counts as already loaded and is skipped.
                existRow = _flexAssy.FindRow(strDocName, 1, 0, false);

                if (existRow > 0)
                {
                    if (_flexAssy.Rows[existRow].Node.Parent.Row.Index == parentNodeIndex) // 이미 존재하는지 확인한다.
                    {
                        if (topAssy)
                        {
                            i++;
                            _pgBar.Value = i;
                            Application.DoEvents();
                        }

                        continue;
                    }
                }

                newRow = _flexAssy.Rows.Insert(parentNodeIndex + 1);
                insRow = newRow.Index;

                newRow.IsNode = true;
                newRow.Node.Level = _flexAssy.Rows[parentNodeIndex].Node.Level + 1;
                _flexAssy[insRow, 0] = strDocName;
                // Child rows hold the Occurrence, while row 1 holds the AssemblyDocument itself;
                // readers of user data therefore branch on row 1.
                _flexAssy.SetUserData(insRow, 0, oOccurs.Item(j));

                if ((DocumentTypeConstants)oDocument.GetType().InvokeMember(
                                "Type",
                                System.Reflection.BindingFlags.GetProperty,
                                null,
                                oDocument,
                                null) == DocumentTypeConstants.igAssemblyDocument)
                {
                    _flexAssy.SetCellImage(insRow, 0, imgLst.Images[0]);
                    // The recursive call passes topAssy false, so only the outermost call updates
                    // the progress bar.
                    if (IncludeNextLevel) SetAssyStructure((SolidEdgeAssembly.AssemblyDocument)oDocument, insRow, IncludeNextLevel, false);
                }
                else
                {
                    _flexAssy.SetCellImage(insRow, 0, imgLst.Images[1]);
                }

                // Image 2 marks an MCP document at level 1 and image 3 one deeper down;
                // SetOccurrenceSelect treats the two levels differently.
                if (isMCPDocument(oDocument))
                {
                    if (_flexAssy.Rows[insRow].Node.Level == 1)
                        _flexAssy.SetCellImage(insRow, 1, imgLst.Images[2]);
                    else
                        _flexAssy.SetCellImage(insRow, 1, imgLst.Images[3]);
                }


                if (topAssy)
                {
                    i++;
                    _pgBar.Value = i;
                    Application.DoEvents();
                }

            }

            // The bar is hidden and reset, so the next run starts from 0.
            if (topAssy)
            {
                _pgBar.Visible = false;
                _pgBar.Value = 0;
            }

            Application.DoEvents();
        }


        /// <summary>
        /// Editing is used as a click trigger and is always cancelled at the end, so tree cells
        /// never enter edit mode. In column 0, an assembly row is expanded by one level. In column
        /// 1, a row with an MCP image returns the host to the root assembly (row 1) or selects that
        /// occurrence.
        /// </summary>
        private void _flexAssy_StartEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
        {
            string strFileName = (string)_flexAssy[e.Row, 0];

            if (e.Col == 0)
            {

                // IndexOf > 0 requires "asm" after the first character; for example, "Frame.asm"
                // gives index 6 and passes, while a name starting with "asm" gives 0 and is
                // skipped.
                if (strFileName.ToLower().IndexOf("asm") > 0)
                {
                    if (strFileName.Substring(strFileName.ToLower().IndexOf("asm"), 3).ToLower() == "asm")
                    {
                        SolidEdgeAssembly.AssemblyDocument tmpObject = null;

                        try
                        {
                            SolidEdgeAssembly.Occurrence TmpOccurrence = null;
                            // Row 1 holds the root document; other rows hold an Occurrence whose
                            // document is cast to an assembly, and a failing cast is swallowed.
                            if (e.Row == 1)
                            {
                                tmpObject = (SolidEdgeAssembly.AssemblyDocument)_flexAssy.GetUserData(e.Row, 0);
                            }
                            else
                            {
                                TmpOccurrence = (SolidEdgeAssembly.Occurrence)_flexAssy.GetUserData(e.Row, 0);
                                tmpObject = (AssemblyDocument)TmpOccurrence.OccurrenceDocument;
                            }

                            // IncludeNextLevel false and topAssy true add one level with the
                            // progress bar shown.
                            SetAssyStructure(tmpObject, e.Row, false, true);
                        }
                        catch { }

                    }
                }
            }

            if (e.Col == 1)
            {
                if (_flexAssy.GetCellImage(e.Row, 1) != null)
                {
                    if (e.Row == 1) SetSelectReturn();
                    else if (e.Row != 1) SetOccurrenceSelect(e.Row);
                }
            }

            // Cancelling keeps the cell text unchanged whichever branch ran.
            e.Cancel = true;

        }

        /// <summary>
        /// Selects the chosen row's occurrence in the root assembly and starts
        /// OccurrenceViewCommand in the host. A level-1 row is selected directly after the
        /// selection is cleared; a deeper row needs a reference that SetReference builds through
        /// its parent occurrences.
        /// </summary>
        private void SetOccurrenceSelect(int selectedIndex)
        {
            int curLevel = _flexAssy.Rows[selectedIndex].Node.Level;
            System.Collections.ArrayList rowsInitFormat = new System.Collections.ArrayList();
            SolidEdgeAssembly.AssemblyDocument asmDoc = (AssemblyDocument)Program.seDoc;

            SolidEdgeAssembly.Occurrence resultOccurrence = (Occurrence)_flexAssy.GetUserData(selectedIndex, 0);
            if (curLevel == 1)
            {
                rowsInitFormat.Add(selectedIndex);

                asmDoc.SelectSet.RemoveAll();

                resultOccurrence = (Occurrence)_flexAssy.GetUserData(selectedIndex, 0);
                
                asmDoc.SelectSet.Add(resultOccurrence);
                Program.seApp.StartCommand((SolidEdgeFramework.SolidEdgeCommandConstants)OccurrenceViewCommand);
                Program.seApp.EnableStereo = true;

            }
            else
            {
                // Nested occurrences cannot be added to the root's select set by themselves, so
                // they are wrapped in references up to level 1.
                object oRef = SetReference(selectedIndex);
                
                asmDoc.SelectSet.Add(oRef);
                Program.seApp.StartCommand((SolidEdgeFramework.SolidEdgeCommandConstants)OccurrenceViewCommand);
                Program.seApp.EnableStereo = true;
            }
        }

        /// <summary>
        /// Builds a reference for a nested row by walking up the tree. For each level, the nearest
        /// row above with the next lower level is the parent, because children follow their parent
        /// in the grid. That parent's document creates a reference combining the parent's
        /// Occurrence with the object from the level below. For example, a level-3 row is wrapped
        /// twice, first through its level-2 parent and then through its level-1 ancestor, and the
        /// reference is returned when the level reaches 1.
        /// </summary>
        private object SetReference(int selectedIndex)
        {
            int curLevel = _flexAssy.Rows[selectedIndex].Node.Level;
            SolidEdgeAssembly.AssemblyDocument asmDoc = (AssemblyDocument)Program.seDoc;

            SolidEdgeAssembly.Occurrence resultOccurrence;
            object oRef = null;
            object oSEObject = null;

            oSEObject = _flexAssy.GetUserData(selectedIndex, 0);

            while (curLevel != 1)
            {
                // The scan stops above row 1, the root at level 0, which never serves as a parent
                // here.
                for (int i = selectedIndex - 1; i > 1; i--)
                    if (_flexAssy.Rows[i].Node.Level == curLevel - 1)
                    {
                        resultOccurrence = (Occurrence)_flexAssy.GetUserData(i, 0);
                        SolidEdgeAssembly.AssemblyDocument tmpObject = (AssemblyDocument)resultOccurrence.OccurrenceDocument;

                        oRef = tmpObject.CreateReference(resultOccurrence, oSEObject);
                        curLevel--;

                        if (curLevel == 1) return oRef;

                        // The new reference becomes the inner object for the next level up.
                        oSEObject = oRef;

                    }
            }

            return oRef;
        }

        /// <summary>
        /// Runs the host's "edit parent" command until the active document is the root assembly of
        /// the tree again. It stops when the command no longer changes the active document.
        /// </summary>
        private void SetSelectReturn()
        {
            bool left = true;
            SolidEdgeAssembly.AssemblyDocument oRootDoc = null;
            string strPreDocPath = "", strDocPath = "", strLastDocPath = null;
            object tmpDoc = null;
            try
            {
                // Row 1's user data is the root AssemblyDocument; if it is missing or not an
                // assembly, there is nothing to return to.
                oRootDoc = (AssemblyDocument)_flexAssy.GetUserData(1, 0);
            }
            catch { return; }

            strPreDocPath = oRootDoc.FullName;

            while (left)
            {
                tmpDoc = Program.seApp.ActiveDocument;
                strDocPath = (string)tmpDoc.GetType().InvokeMember(
                                            "FullName",
                                            System.Reflection.BindingFlags.GetProperty,
                                            null,
                                            tmpDoc,
                                            null);
                                
                // For example, with root top.asm and sub.asm active, the first pass runs the
                // command. The loop then ends when the next pass sees top.asm, or sees sub.asm
                // again.
                if (strPreDocPath != strDocPath && strDocPath != strLastDocPath) Program.seApp.StartCommand(
                    (SolidEdgeFramework.SolidEdgeCommandConstants)EditParentCommand);
                else left = false;
                strLastDocPath = strDocPath;

            }
        }

        private void SetDimension(int dimension)
        {
            // init dimension type
            m_Dimension = (SELNETOR.Constants.DimensionTypeConstant)dimension;
            C1.Win.C1FlexGrid.CellRange cellRange;

            // 1D clears and locks both rotation columns and both offset rows. 2D unlocks Rotate 1
            // and offset row 1 but clears and locks Rotate 2 and offset row 2. 3D unlocks
            // everything without clearing, keeping values already entered.
            switch (dimension)
            {
                case 1:
                    cellRange = _flex.GetCellRange(1, 2, 3, 3);
                    cellRange.Style = _flex.Styles.Frozen;
                    // Cells are zeroed as well as locked, so switching back up to 2D or 3D starts
                    // from zero instead of from leftover values.
                    cellRange.Data = 0.0;

                    cellRange = _flexOffset.GetCellRange(1, 2, 2, 2);
                    // The named styles of _flexOffset used here get their data types in
                    // SetStyleMCPGrid: string for the axis styles, double for the degree styles.
                    cellRange.Style = _flexOffset.Styles["FrozenAxis"];
                    cellRange = _flexOffset.GetCellRange(1, 3, 2, 3);
                    cellRange.Style = _flexOffset.Styles["FrozenDegree"];

                    _flexOffset[1, 1] = "";
                    _flexOffset[2, 1] = "";

                    _flexOffset[1, 2] = "-";
                    _flexOffset[2, 2] = "-";

                    _flexOffset[1, 3] = 0.0;
                    _flexOffset[2, 3] = 0.0;

                    _flex.Cols[2].AllowEditing = false;
                    _flex.Cols[3].AllowEditing = false;
                    _flexOffset.Rows[1].AllowEditing = false;
                    _flexOffset.Rows[2].AllowEditing = false;
                    break;
                case 2:
                    cellRange = _flex.GetCellRange(1, 2, 3, 2);
                    cellRange.Style = _flex.Styles.Normal;

                    cellRange = _flex.GetCellRange(1, 3, 3, 3);
                    cellRange.Data = 0.0;
                    cellRange.Style = _flex.Styles.Frozen;

                    cellRange = _flexOffset.GetCellRange(1,2);
                    cellRange.Style = _flexOffset.Styles["NormalAxis"];

                    cellRange = _flexOffset.GetCellRange(2, 2);
                    cellRange.Style = _flexOffset.Styles["FrozenAxis"];

                    cellRange = _flexOffset.GetCellRange(1, 3);
                    cellRange.Style = _flexOffset.Styles["NormalDegree"];

                    cellRange = _flexOffset.GetCellRange(2, 3);
                    cellRange.Style = _flexOffset.Styles["FrozenDegree"];

                    _flexOffset[2, 1] = "";
                    _flexOffset[2, 2] = "-";
                    _flexOffset[2, 3] = 0.0;

                    _flex.Cols[2].AllowEditing = true;
                    _flex.Cols[3].AllowEditing = false;
                    _flexOffset.Rows[1].AllowEditing = true;
                    _flexOffset.Rows[2].AllowEditing = false;
                    break;
                case 3:
                    cellRange = _flex.GetCellRange(1, 2, 3, 3);
                    cellRange.Style = _flex.Styles.Normal;

                    cellRange = _flexOffset.GetCellRange(1, 2, 2, 2);
                    cellRange.Style = _flexOffset.Styles["NormalAxis"];
                    cellRange = _flexOffset.GetCellRange(1, 3, 2, 3);
                    cellRange.Style = _flexOffset.Styles["NormalDegree"];

                    _flex.Cols[2].AllowEditing = true;
                    _flex.Cols[3].AllowEditing = true;
                    _flexOffset.Rows[1].AllowEditing = true;
                    _flexOffset.Rows[2].AllowEditing = true;
                    break;
            }

            SetMessageLabel();
        }

        /// <summary>
        /// FlexGrid 초기 화면 구성
        /// </summary>
        private void SetStyleMCPGrid()
        {
            // MCP Flex Grid columns and rows
            // Grid 전체 크기 설정
            _flex.Cols.Count = 4;
            // Sets up the three grids before any data is written. Cols.Fixed = 0 makes column 0 an
            // ordinary cell, locked by AllowEditing and the Frozen style.
            _flex.Cols.Fixed = 0;
            _flex.Cols.MinSize = 15;

            // Four rows: the header plus T, L and H in rows 1 to 3, the row numbers every other
            // method uses.
            _flex.Rows.Count = 4;
            _flex.Rows.MinSize = 18;
            _flex.Size = new Size(280, 110);


            // Grid 속성 설정
            _flex.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None;
            _flex.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None;
            _flex.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None;
            _flex.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.None;
            _flex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row;
            _flex.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;

            _flex.ExtendLastCol = true;
            _flex.ScrollBars = System.Windows.Forms.ScrollBars.None;

            _flex.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown;
            _flex.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None;

            //// Column Setting
            _flex.Cols[0].Width = 50;
            _flex.Cols[1].Width = 110;
            _flex.Cols[2].Width = 60;
            _flex.Cols[3].Width = 60;

            _flex.Cols[0].AllowEditing = false;
            _flex.Cols[1].AllowEditing = true;
            _flex.Cols[2].AllowEditing = true;
            _flex.Cols[3].AllowEditing = true;

            _flex.Cols[0].Caption = "Axis";
            _flex.Cols[1].Caption = "Location";
            _flex.Cols[2].Caption = "Rotate 1";
            _flex.Cols[3].Caption = "Rotate 2";

            // Row Setting   
            _flex[1, 0] = "T";
            _flex[2, 0] = "L";
            _flex[3, 0] = "H";

            C1.Win.C1FlexGrid.CellRange cellRange = _flex.GetCellRange(1, 1, 3, 3);
            // All value cells start at 0.0, so the double casts in the edit handlers and
            // GetMCPInfo do not meet an empty cell.
            cellRange.Data = 0.0;

            cellRange = _flex.GetCellRange(1, 0, 3, 0);
            cellRange.Style = _flex.Styles.Frozen;

            // Grid Type Setting
            _flex.Cols[0].DataType = typeof(System.String);
            _flex.Cols[1].DataType = typeof(System.Double);
            _flex.Cols[2].DataType = typeof(System.Double);
            _flex.Cols[3].DataType = typeof(System.Double);

            _flex.Styles.Frozen.DataType = typeof(System.Double);
            _flex.Styles.Normal.DataType = typeof(System.Double);

            // Grid Alignment Setting
            _flex.Cols[0].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flex.Cols[1].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flex.Cols[2].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flex.Cols[3].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;

            _flex.Cols[0].TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;

            // FlexOffset Grid columns and rows
            _flexOffset.Cols.Count = 4;
            _flexOffset.Cols.Fixed = 0;
            _flexOffset.Cols.MinSize = 15;

            // Three rows: the header plus offsets 1 and 2, so the row number equals the offset
            // number and the rotation column minus one.
            _flexOffset.Rows.Count = 3;
            _flexOffset.Rows.MinSize = 18;
            _flexOffset.Size = new Size(280, 110);

            // Grid 속성 설정
            _flexOffset.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None;
            _flexOffset.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None;
            _flexOffset.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None;
            _flexOffset.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.None;
            _flexOffset.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell;
            _flexOffset.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;

            _flexOffset.ExtendLastCol = true;
            _flexOffset.ScrollBars = System.Windows.Forms.ScrollBars.None;

            _flexOffset.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown;
            _flexOffset.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None;

            //// Column Setting
            _flexOffset.Cols[0].Width = 50;
            _flexOffset.Cols[1].Width = 110;
            _flexOffset.Cols[2].Width = 60;
            _flexOffset.Cols[3].Width = 60;

            _flexOffset.Cols[0].AllowEditing = false;
            _flexOffset.Cols[1].AllowEditing = false;
            _flexOffset.Cols[2].AllowEditing = true;
            _flexOffset.Cols[3].AllowEditing = true;

            _flexOffset.Cols[0].Caption = "Offset";
            _flexOffset.Cols[1].Caption = "Info";

            _flexOffset.Cols[2].Caption = "Axis";
            _flexOffset.Cols[3].Caption = "Degree";

            // Row Setting   
            _flexOffset[1, 0] = "1";
            _flexOffset[2, 0] = "2";
            
            cellRange = _flexOffset.GetCellRange(1, 3, 2, 3);
            // The degree cells start as 0.0, which the double casts in SetMessageLabel and
            // GetMCPInfo rely on.
            cellRange.Data = 0.0;

            cellRange = _flexOffset.GetCellRange(1, 0, 2, 3);
            // The whole offset area starts frozen; SetDimension then restyles the cells for the
            // chosen dimension.
            cellRange.Style = _flexOffset.Styles.Frozen;

            //// Grid Type Setting
            _flexOffset.Styles["NormalAxis"].DataType = typeof(System.String);
            _flexOffset.Styles["FrozenAxis"].DataType = typeof(System.String);
            _flexOffset.Styles["NormalDegree"].DataType = typeof(System.Double);
            _flexOffset.Styles["FrozenDegree"].DataType = typeof(System.Double);
            
            _flexOffset.Cols[0].DataType = typeof(System.String);
            _flexOffset.Cols[1].DataType = typeof(System.String);
            _flexOffset.Cols[2].DataType = typeof(System.String);
            _flexOffset.Cols[3].DataType = typeof(System.Double);

            // Combo entries match the strings GetMCPInfo switches on and GetAxisString produces.
            _flexOffset.Cols[2].ComboList = "-|T|L|H";

            // Grid Alignment Setting
            _flexOffset.Cols[0].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flexOffset.Cols[1].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flexOffset.Cols[2].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flexOffset.Cols[3].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;

            _flexOffset.Cols[0].TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flexOffset.Cols[2].TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;


            //////// FlexAssy Grid Columns and Rows      
            _flexAssy.Cols.Count = 2;
            _flexAssy.Cols.Fixed = 0;
            _flexAssy.Cols.MinSize = 15;

            _flexAssy.Rows.Count = 1;
            _flexAssy.Rows.MinSize = 18;

            // Grid 속성 설정
            _flexAssy.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None;
            _flexAssy.AllowEditing = true;
            _flexAssy.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None;
            _flexAssy.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None;
            _flexAssy.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.None;
            _flexAssy.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row;
            _flexAssy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None;

            _flexAssy.ExtendLastCol = true;
            _flexAssy.ScrollBars = System.Windows.Forms.ScrollBars.Both;

            _flexAssy.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None;
            _flexAssy.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None;

            //// Column Setting
            _flexAssy.Cols[0].Width = 230;
            _flexAssy.Cols[1].Width = 30;

            _flexAssy.Cols[0].Caption = "File Name";
            _flexAssy.Cols[1].Caption = "MCP";

            _flexAssy.Cols[1].TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter;
            _flexAssy.Cols[1].ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter;

            // Column 0 draws the tree lines and expand symbols from each row's Node.Level.
            _flexAssy.Tree.Column = 0;
            _flexAssy.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Leaf | C1.Win.C1FlexGrid.TreeStyleFlags.Symbols | C1.Win.C1FlexGrid.TreeStyleFlags.Lines;

            // Default Select
            _flex.Select(1, 1);
            _flexOffset.Select(1, 1);
        }

        /// <summary>
        /// 현재 창 상단 정보 표시
        /// </summary>
        private void SetFormStyle()
        {
            string strNm = (string)Program.seDoc.GetType().InvokeMember(
                                            "Name",
                                            System.Reflection.BindingFlags.GetProperty,
                                            null,
                                            Program.seApp.ActiveDocument,
                                            null);

            // The grids are set up before _opt1 is checked, because checking it raises
            // CheckedChanged, and SetDimension then writes into grid cells.
            SetStyleMCPGrid();

            _opt1.Checked = true;


            this.Text = Application.ProductName + " - [" + strNm + "]";

            int locationX = 0, locationY = 0;
            bool isTopMost = false;
            bool isCreatePlane = false;
            double opacity = 1;

            // CreateSubKey opens the key, or creates it on the first run, so the reads below meet
            // an empty key instead of null.
            RegistryKey rKey = Registry.CurrentUser;
            RegistryKey rSubKey = rKey.CreateSubKey("Software\\YCCAD\\" + Application.ProductName);

            // Each setting is read in its own try, so a missing or mistyped value keeps its
            // default without skipping the rest; for example, no stored Left leaves locationX at
            // 0.
            try { locationX = (int)rSubKey.GetValue("Left"); }
            catch { }

            try { locationY = (int)rSubKey.GetValue("Top"); }
            catch { }

            try
            {
                // TopMost, Opacity and CreatePlane come back as strings, as frmMain_FormClosed
                // stored them.
                isTopMost = bool.Parse((string)rSubKey.GetValue("TopMost", "False"));
                SetTopMostState(isTopMost);
            }
            catch { }

            try
            {
                // A stored opacity of 0.7 sets the form to 0.7 and the track bar to 7. A missing
                // value makes double.Parse throw, and full opacity stays.
                opacity = double.Parse((string)rSubKey.GetValue("Opacity"));
                Opacity = opacity;
                _barVisible.Value = (int)(opacity * 10);
            }
            catch { }

            try
            {
                isCreatePlane = bool.Parse((string)rSubKey.GetValue("CreatePlane", "False"));
                _chkCreateRefPlane.Checked = isCreatePlane;
            }
            catch { }

            try
            {
                // The height is only stored here; it takes effect when SetShowAssyPanel opens the
                // panel.
                currentHeight = (int)rSubKey.GetValue("CurrentHeight", currentHeight);
            }
            catch { }

            rSubKey.Close();
            rKey.Close();

            Location = new Point(locationX, locationY);

            // The form starts with the assembly panel closed at hideHeight.
            SetShowAssyPanel(false);
        }

        /// <summary>
        /// 현재 MCP의 정보를 상태바에 표시
        /// </summary>
        private void SetMessageLabel()
        {
            // The count shown is one coordinate system per dimension plus one per non-zero offset
            // degree; for example, 3D with only offset 2 set gives 3 + 1 = 4. 2D looks only at
            // offset 1.
            switch (m_Dimension)
            {
                case SELNETOR.Constants.DimensionTypeConstant.Dimension_1D:
                    _lblMsgCaption.Text = "1개의 Coordinate System이 생성됩니다.";
                    break;

                case SELNETOR.Constants.DimensionTypeConstant.Dimension_2D:
                    if ((double)_flexOffset[1, 3] == 0)
                        _lblMsgCaption.Text = "2개의 Coordinate System이 생성됩니다.";
                    else
                        _lblMsgCaption.Text = "3개의 Coordinate System이 생성됩니다.";
                    break;

                case SELNETOR.Constants.DimensionTypeConstant.Dimension_3D:
                    if ((double)_flexOffset[1, 3] == 0 && (double)_flexOffset[2, 3] == 0)
                        _lblMsgCaption.Text = "3개의 Coordinate System이 생성됩니다.";
                    else if (((double)_flexOffset[1, 3] != 0 && (double)_flexOffset[2, 3] == 0) ||
                             ((double)_flexOffset[1, 3] == 0 && (double)_flexOffset[2, 3] != 0))
                        _lblMsgCaption.Text = "4개의 Coordinate System이 생성됩니다.";
                    else
                        _lblMsgCaption.Text = "5개의 Coordinate System이 생성됩니다.";
                    break;
            }
        }

        /// <summary>
        /// MCP 정보를 Grid에 표시
        /// </summary>
        private void SetReadedValue(SELNETOR.SE.Geometry.MCP mcp, bool sync)
        {
            C1.Win.C1FlexGrid.CellRange cellRange;
            string strMsg = "";

            // Checking the option for the stored dimension raises CheckedChanged, so SetDimension
            // restyles the grids before the values below are written.
            switch (mcp.Dimension)
            {
                case SELNETOR.Constants.DimensionTypeConstant.Dimension_1D:
                    _opt1.Checked = true;
                    break;
                case SELNETOR.Constants.DimensionTypeConstant.Dimension_2D:
                    _opt2.Checked = true;
                    break;
                case SELNETOR.Constants.DimensionTypeConstant.Dimension_3D:
                    _opt3.Checked = true;
                    break;
            }


            // With no MCP coordinate system in the document, the grid is reset to 1D with all
            // values 0.
            if (mcp.MCPCoor != null)
            {
                // Angles of a previously loaded MCP are cleared first.
                cellRange = _flex.GetCellRange(1, 2, 3, 3);
                cellRange.Data = 0.0;
                _flex[1, 1] = mcp.PointT ;
                _flex[2, 1] = mcp.PointL ;
                _flex[3, 1] = mcp.PointH ;

                // RotateAxis values serve directly as _flex row numbers (T, L, H are rows 1, 2,
                // 3); a value of 0 or below writes nothing.
                if ((int)mcp.RotateAxis1 > 0) _flex[(int)mcp.RotateAxis1, 2] = mcp.RotateAngle1;
                if ((int)mcp.RotateAxis2 > 0) _flex[(int)mcp.RotateAxis2, 3] = mcp.RotateAngle2;

                _flexOffset[1, 2] = GetAxisString(mcp.OffsetAxis1);
                _flexOffset[1, 3] = mcp.OffsetValue1 ;

                _flexOffset[2, 2] = GetAxisString(mcp.OffsetAxis2);
                _flexOffset[2, 3] = mcp.OffsetValue2;

                SetMessageLabel();
            }
            else
            {
                // reset dimension
                    _opt1.Checked = true;
                    cellRange = _flex.GetCellRange(1, 1, 3, 3);
                    cellRange.Data = 0.0;
            }


            // RefPlanes is indexed 0 to 2; the checkbox is disabled only when all three planes are
            // present.
            if (mcp.RefPlanes[0] != null && mcp.RefPlanes[1] != null && mcp.RefPlanes[2] != null)
            {
                _chkCreateRefPlane.Enabled = false;
                _tip.SetToolTip(_chkCreateRefPlane, "이미 MCP Reference Plane이 생성되어 있습니다.");
            }
            else
            {
                _chkCreateRefPlane.Enabled = true;
                _tip.SetToolTip(_chkCreateRefPlane, "MCP Reference Plane 생성 여부를 결정하십시오.");
            }

            // 1.0.0.0 버전의 MCP인지 확인
            if (mcp.LastModifiedVersion == "" && mcp.MCPCoor != null)
            {
                // An MCP with an empty LastModifiedVersion has its location scaled by 1000 for
                // display; for example, a stored PointT of 0.25 shows as 250.
                _flex[1, 1] = mcp.PointT * 1000;
                _flex[2, 1] = mcp.PointL * 1000;
                _flex[3, 1] = mcp.PointH * 1000;
            }

            // 1.1버전에서 생성된 MCP인지 확인
            if (mcp.CreatedVersion == ""  && mcp.MCPCoor != null &&
                mcp.Process == SELNETOR.Constants.MCPProcessConstant.Process_Create)
            {
                strMsg  = "이전 Version의 CreateMCP로 생성된 MCP가 존재합니다.\n";
                strMsg += "특히 기존 MCP가 1D로 생성 되었을 때, Dimension을 2D 또는 3D로 변경할 경우\n";
                strMsg += "기존 데이터가 정상적으로 수정되지 않습니다.\n";
                strMsg += "꼭 필요한 경우 기존 데이터를 삭제한 후 작성하십시오.";

                // An MCP with an empty CreatedVersion that was read as Process_Create locks all
                // three dimension options until a later read re-enables them.
                _opt1.Enabled = false;
                _opt2.Enabled = false;
                _opt3.Enabled = false;

                MessageBox.Show(strMsg, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            else
            {
                _opt1.Enabled = true;
                _opt2.Enabled = true;
                _opt3.Enabled = true;

                SetWarningState(false, false, false, "");
            }

            // Assembly Warning display
            if (Program.seDocType == SolidEdgeConstants.DocumentTypeConstants.igAssemblyDocument)
            {
                strMsg = "Assembly Document 환경입니다.\n";
                strMsg += "Assembly Document 환경에서는 Reference Plane을 생성할 수 없습니다.\n";
                strMsg += "MCP 수정 시 기존 Coordinate System이 삭제되고 새로 생성됩니다.";

                // This branch runs last, so for an assembly it overrides the checkbox state set
                // above and always blocks reference planes. For a part, the checkbox is derived
                // again from the plane check.
                _btnAssy.Enabled = true;
                _chkCreateRefPlane.Enabled = false;
                SetWarningState(true, true, false, strMsg);
            }
            else
            {
                _btnAssy.Enabled = false;
                _chkCreateRefPlane.Enabled = mcp.RefPlanes[0] == null || mcp.RefPlanes[1] == null || mcp.RefPlanes[2] == null;
                SetWarningState(false, false, false, "");
            }

            // Each read closes the assembly panel, so the tree of a newly read document is shown
            // only after the panel is reopened.
            SetShowAssyPanel(false);
        }

        /// <summary>
        /// Applies TopMost and shows the state on the footer link, blue when on; the link, Ctrl+T
        /// and the registry restore in SetFormStyle all call it.
        /// </summary>
        private void SetTopMostState(bool state)
        {
            TopMost = state;
            if (state)
            {
                _llTopMost.Text = "&Top Most - On";
                _llTopMost.ForeColor = Color.Blue;
            }
            else
            {
                _llTopMost.Text = "&Top Most - Off";
                _llTopMost.ForeColor = Color.Black;
            }
        }

        /// <summary>
        /// Opening the panel keeps the width, lets the height vary from showHeight to maxHeight and
        /// restores currentHeight. Closing pins the height at hideHeight and moves the footer up
        /// under the main controls. isCodeSetHeight stays true across these size changes, so
        /// frmMain_Resize ignores them.
        /// </summary>
        private void SetShowAssyPanel(bool state)
        {
            isCodeSetHeight = true;

            if (state)
            {
                _btnAssy.Text = "▲ Assembly";
                MinimumSize = new Size(Width, showHeight);
                MaximumSize = new Size(Width, maxHeight);
                Size = new Size(Width, currentHeight);
                _barGrey2.Visible = true;
                _barWhite2.Visible = true;
            }
            else
            {
                _btnAssy.Text = "▼ Assembly";
                isCodeSetHeight = true;
                MinimumSize = new Size(Width, hideHeight);
                MaximumSize = new Size(Width, hideHeight);
                Size = new Size(Width, hideHeight);
                _barGrey2.Visible = false;
                _barWhite2.Visible = false;

                _panFooter.Location = new Point(3, 212);
            }

            isCodeSetHeight = false;
            // The panel's visibility changes only after the resizing, so during the resizes
            // frmMain_Resize still sees the previous state.
            _panAssy.Visible = state;
        }

        /// <summary>
        /// Shows or hides the icon and label. isNotice picks the notice look; otherwise isWarning
        /// picks the warning look; with both false, the previous icon and text stay.
        /// </summary>
        private void SetWarningState(bool state, bool isNotice, bool isWarning, string msg)
        {
            _picWarning.Visible = state;
            _lblWarning.Visible = state;

            if (isNotice) 
            {
                _picWarning.Image = Properties.Resources.notice;
                _lblWarning.Text = "참고 하십시오.";
                _tipWarning.ToolTipTitle = "Notice.";
                _tipWarning.ToolTipIcon = ToolTipIcon.Info;
            }
            else if (isWarning)
            {
                _picWarning.Image = Properties.Resources.Warning;
                _lblWarning.Text = "주의 하십시오.";
                _tipWarning.ToolTipTitle = "Warning.";
                _tipWarning.ToolTipIcon = ToolTipIcon.Warning;
            }

            // msg always becomes the label's balloon tooltip, so an empty msg clears the old text.
            _tipWarning.SetToolTip(_lblWarning, msg);
        }

        #endregion

        /// <summary>
        /// Rebuilds the first level from the active document with forceLoad true; a part document
        /// fails the cast, and the exception is swallowed.
        /// </summary>
        private void _btnAssyReload_Click(object sender, EventArgs e)
        {
            try
            {
                SetAssyStructure((SolidEdgeAssembly.AssemblyDocument)Program.seApp.ActiveDocument, true, true, true);
            }
            catch { }
        }

        /// <summary>
        /// Same as the first-level reload but with firstLevelOnly false, so every sub-assembly is
        /// walked recursively.
        /// </summary>
        private void _btnFullReload_Click(object sender, EventArgs e)
        {
            try
            {
                SetAssyStructure((SolidEdgeAssembly.AssemblyDocument)Program.seApp.ActiveDocument, true, false, true);
            }
            catch { }
        }
    }
}
