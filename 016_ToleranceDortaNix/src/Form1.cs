/*
 * Lets the user choose an upper and lower tolerance and apply it to dimensions clicked in a
 * running Solid Edge draft. A pair reaches the two text boxes and the two sign buttons in one of
 * three ways: from a preset button, from the recent-value combo, or by typing. Add stores the
 * current pair in a seven-slot ring that the extra buttons and the combo share. Apply starts a
 * Solid Edge command; its mouse clicks pass through ClickEvent to pubSelectItemTolerance, which
 * writes the text onto the dimension. Recent pairs are read from an INI file at startup and
 * written back when the form closes.
 */
using SolidEdgeCommunity;
using SolidEdgeCommunity.Extensions;
using SolidEdgeCommunity.Runtime.InteropServices;
using SolidEdgeDraft;
using SolidEdgeFramework;
using SolidEdgeFrameworkSupport;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Net;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace Tolerance_DortaNix
{
	public partial class Form1 : C1.Win.C1Ribbon.C1RibbonForm
	{
		#region Declaration

		/// <summary>
		/// The seven extra preset buttons in ring order, filled in the constructor from Xtr_Btn_1
		/// to Xtr_Btn_7.
		/// </summary>
		private Button[] Extra_Btns;

		/// <summary>
		/// Recent pairs in the form "sign value / sign value", for example "+0.3 / -0.1"; this
		/// array is what Write_ini saves.
		/// </summary>
		private string[] ComboBox_Value;

		/// <summary>
		/// Next slot in Extra_Btns to overwrite; it wraps from 7 back to 0 before use.
		/// </summary>
		private int Extra_Count;

		/// <summary>
		/// Next slot in ComboBox_Value, wrapped the same way as Extra_Count.
		/// </summary>
		private int ComboBox_Count;
		#endregion

		/// <summary>
		/// Solid Edge instance from Get_App; Se_Command_Terminate resets it to null, so the next
		/// Apply attaches again.
		/// </summary>
		private SolidEdgeFramework.Application application;

		/// <summary>
		/// Command that is live while Apply is active; it is null otherwise.
		/// </summary>
		private SolidEdgeFramework.Command Se_Command;

		/// <summary>
		/// Mouse of the live command; ClickEvent ignores clicks while this is null.
		/// </summary>
		private SolidEdgeFramework.Mouse Se_Mouse;

		#region var
		// 각 종 띄우기 변수 추가

		// 프로세스 감지
		private Process[] edgeProcess;

		/// <summary>
		/// Texts of every preset button, including extra buttons with empty text; Add_Btn_Click
		/// checks these for duplicates.
		/// </summary>
		private List<string> Preview_Values;

		private string[] Extra_Btn_Values = new string[7];

		private string[] Extra_Combo_Values = new string[7];

		// 파일 저장에 대한 변수 추가
		private string path;
		#endregion

		public static string SEVersion = "";

		/// <summary>
		/// Setup order matters: the Extra_Btns mapping and the empty combo must exist before
		/// Read_ini fills them.
		/// </summary>
		public Form1()
		{
			InitializeComponent();

			#region Member 값 초기화

			Extra_Btns = new Button[7];

			ComboBox_Value = new string[7];

			Extra_Count = 0;

			ComboBox_Count = 0;

			application = null;

			Se_Command = null;

			Se_Mouse = null;

			edgeProcess = null;

			Preview_Values = new List<string>();

			Extra_Btn_Values = new string[7];

			Extra_Combo_Values = new string[7];

			// The INI file sits in the application's startup folder.
			path = System.Windows.Forms.Application.StartupPath + "\\\\tolerance.ini";
			#endregion

			Extra_Btns[0] = Xtr_Btn_1;
			Extra_Btns[1] = Xtr_Btn_2;
			Extra_Btns[2] = Xtr_Btn_3;
			Extra_Btns[3] = Xtr_Btn_4;
			Extra_Btns[4] = Xtr_Btn_5;
			Extra_Btns[5] = Xtr_Btn_6;
			Extra_Btns[6] = Xtr_Btn_7;

			// Process 감지
			edgeProcess = Process.GetProcessesByName("Edge");

			// Ole Message Handler
			OleMessageFilter.Register();

			// Preview value Value
			for (int i = 0; i < Preview_Item_TablePanel.Controls.Count; i++)
			{
				// Empty extra-button texts are "" rather than null, so they are kept here and
				// skipped later by the empty-string check.
				if (Preview_Item_TablePanel.Controls[i].Text != null)
				{
					Preview_Values.Add(Preview_Item_TablePanel.Controls[i].Text);
				}
			}

			// 솔리드에지 연동 프로세스
			application = Get_App();

			// Initialize Extra_btns B,C
			for (int i = 0; i < Extra_Btn_Values.Length; i++)
			{
				Extra_Btn_Values[i] = null;
				Extra_Combo_Values[i] = null;
			}

			// read user value ini
			Read_ini();
		}

		#region TimeChecker
		// TimeChecker
		private void TimeCheck()
		{
			// Instance Variable
			DateTime dtNist = DateTime.MinValue;

			// Constrant Value
			DateTime limit = new DateTime(2020, 7, 2, 0, 0, 0);

			// Reads the Date header of a web response and checks it against a fixed limit. A later
			// date shows a message and ends the process. Fewer than four days left shows a
			// warning. Any failure, such as no network, also ends the process.
			try
			{
				using (WebResponse wr = WebRequest.Create("http://www.google.com").GetResponse())
				{
					dtNist = DateTime.ParseExact(wr.Headers["date"], "ddd, dd MMM yyyy HH:mm:ss 'GMT'", System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat, System.Globalization.DateTimeStyles.AssumeUniversal);
				}

				if (dtNist > limit)
				{
					MessageBox.Show("사용 가능 기간이 만료 되었습니다.\n사용 가능 기간 : " + limit.ToString());
					System.Windows.Forms.Application.ExitThread();
					Environment.Exit(0);
				}
				else
				{
					TimeSpan ts = limit - dtNist;
					if (ts.Days < 4)
					{
						MessageBox.Show(limit.ToString("yyyy-MM-dd") + " 까지 사용이 가능합니다.");
					}
				}
			}
			catch (Exception)
			{
				MessageBox.Show("인터넷 연결이 필요합니다.");
				System.Windows.Forms.Application.ExitThread();
				Environment.Exit(0);
			}
		}
		#endregion

		// MouseClick Event Handler
		void ClickEvent(string eventName, short sButton, short sShift, double dX, double dY, double dZ, object pWindowDispatch, int lKeyPointType, object pGraphicDispatch)
		{
			// Se_Mouse is cleared when the command terminates, so a click that arrives late does
			// nothing.
			if (Se_Mouse == null) return;

			if (Plus_TextBox.Text == null || Plus_TextBox.Text == string.Empty)
			{
				MessageBox.Show("수치를 입력 해주세요.");
				Plus_TextBox.Focus();
				return;
			}
			else if (Minus_TextBox.Text == null || Minus_TextBox.Text == string.Empty)
			{
				MessageBox.Show("수치를 입력 해주세요.");
				Minus_TextBox.Focus();
				return;
			}

			Type dimType = null;

			if (pGraphicDispatch != null)
			{
				// Only a Solid Edge Dimension object is accepted; for any other object picked, the
				// message shows its type name.
				dimType = ComObject.GetType(pGraphicDispatch);

				if (dimType.ToString() != "SolidEdgeFrameworkSupport.Dimension")
				{
					MessageBox.Show("치수선이 아닙니다. / Type : " + dimType.ToString());
				}
				else
				{
					// Text that is not a number is asked for again, as a blank box is above.
					float plus, minus;
					if (!float.TryParse(Plus_TextBox.Text, out plus) || !float.TryParse(Minus_TextBox.Text, out minus))
					{
						MessageBox.Show("수치를 입력 해주세요.");
						return;
					}
					pubSelectItemTolerance(plus, minus, pGraphicDispatch);
				}
			}
		}

		// Tolerance Editing Method
		private void pubSelectItemTolerance(float plus, float minus, object obj)
		{
			// The text boxes hold magnitudes, and the signs come from the sign buttons. If both
			// are 0 the dimension goes back to nominal display.
			Dimension dim = (Dimension)obj;

			if ((plus == 0) && (minus == 0))
			{
				// 공차 치수 표시(NORMAL)
				dim.DisplayType = DimDispTypeConstants.igDimDisplayTypeNominal;
			}
			else
			{
				// 공차 치수 표시(LIMIT) : 공차가 모두 0이 아닌경우
				dim.DisplayType = DimDispTypeConstants.igDimDisplayTypeTolerance;

				// 공차값이 일치하는 경우
				if (plus == minus)
				{
					// Equal magnitudes ignore the sign buttons: 0.1 and 0.1 give "±0.1" for both
					// the upper and the lower value.
					dim.PrimaryUpperTolerance = "±" + plus;
					dim.PrimaryLowerTolerance = "±" + minus;
				}
				else
				{
					// A zero side gets no sign. For example, P "+" 0.2 with M "-" 0 gives upper
					// "+0.2" and lower "0".
					if (P_Sign_Btn.Text == "+")
					{
						if (plus == 0)
						{
							dim.PrimaryUpperTolerance = plus + "";
						}
						else
						{
							dim.PrimaryUpperTolerance = "+" + plus;
						}
					}
					else
					{
						if (plus == 0)
						{
							dim.PrimaryUpperTolerance = plus + "";
						}
						else
						{
							dim.PrimaryUpperTolerance = "-" + plus;
						}
					}

					if (M_Sign_Btn.Text == "+")
					{
						if (minus == 0)
						{
							dim.PrimaryLowerTolerance = minus + "";
						}
						else
						{
							dim.PrimaryLowerTolerance = "+" + minus;
						}
					}
					else
					{
						if (minus == 0)
						{
							dim.PrimaryLowerTolerance = minus + "";
						}
						else
						{
							dim.PrimaryLowerTolerance = "-" + minus;
						}
					}
				}
			}
			// SolidEdge Timestamp Updating
			DraftDocument doc = (DraftDocument)application.ActiveDocument;
			// Refreshes the active draft, cast to DraftDocument, so the new tolerance text is
			// shown.
			doc.UpdatePropertyTextCacheAndDisplay();
			GC.Collect();
		}

		private void Se_MouseClick(short sButton, short sShift, double dX, double dY, double dZ, object pWindowDispatch, int lKeyPointType, object pGraphicDispatch)
		{
			// The Solid Edge event is handed to the form through the Do extension, so ClickEvent
			// works with the controls on the form's thread.
			this.Do(frm =>
			{
				frm.ClickEvent("MouseClick", sButton, sShift, dX, dY, dZ, pWindowDispatch, lKeyPointType, pGraphicDispatch);
			});
		}

		#region Get_App
		// Get_App
		private SolidEdgeFramework.Application Get_App()
		{
			edgeProcess.Initialize();

			// refresh solidEdge process
			edgeProcess = Process.GetProcessesByName("Edge");

			SolidEdgeFramework.Application Se_App = null;

			// With exactly one Edge process, the code attaches to the running instance and makes
			// it visible. With more than one, the user chooses: OK kills them all and returns
			// null, and Cancel attaches to the active instance. With none, the result is null.
			Type oType = Type.GetTypeFromProgID("SolidEdge.Application");

			if (edgeProcess.Length == 1)
			{
				try
				{
					Se_App = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
					Se_App.Visible = true;
				}
				catch (Exception e)
				{
					MessageBox.Show(e.ToString());
				}
				return Se_App;
			}
			else if (edgeProcess.Length > 1)
			{
				DialogResult result =
					MessageBox.Show("현재 SolidEdge Process가 " + edgeProcess.Length + "개가 실행 중입니다." +
					"\n" + "[확인]을 선택하시면 프로세스를 강제 종료 후 기능을 실행합니다." +
					"\n" + "[취소]를 선택하시면 프로세스 강제 종료 없이 기능을 실행합니다.", "Process 내 SolidEdge 실행여부 확인", MessageBoxButtons.OKCancel, MessageBoxIcon.Error);

				// process refresh & kill!
				if (result == DialogResult.OK)
				{
					// refresh
					edgeProcess = Process.GetProcessesByName("Edge");

					// kill
					for (int i = 0; i < edgeProcess.Length; i++)
					{
						edgeProcess[i].Kill();
					}
				}
				else
				{
					try
					{
						Se_App = (SolidEdgeFramework.Application)Marshal.GetActiveObject("SolidEdge.Application");
						Se_App.Visible = true;
					}
					catch (Exception e)
					{
						MessageBox.Show(e.ToString());
					}
					return Se_App;
				}
			}
			return Se_App;
		}
		#endregion

		#region Changed Value
		// Value Button Event 
		private void Value_Btn_Click(object sender, EventArgs e)
		{
			Button tempButton = (Button)sender;

			if (tempButton.Text == null || tempButton.Text == string.Empty)
			{
				MessageBox.Show("입력 된 수치가 없습니다.");
			}
			else
			{
				string keys_1 = "";

				string keys_2 = "";

				string first_sign = "";

				string second_sign = "";

				// Splits a preset text such as " 0.0\n-0.1" at the newline. TrimEnd removes the
				// "\r" that PM01_Btn's "\r\n" leaves on the upper part.
				keys_1 = tempButton.Text.Substring(0, tempButton.Text.IndexOf("\n"));

				keys_2 = tempButton.Text.Substring(tempButton.Text.IndexOf("\n") + 1);

				keys_1 = keys_1.TrimEnd();

				keys_2 = keys_2.TrimEnd();

				first_sign = keys_1.Substring(0, 1);

				second_sign = keys_2.Substring(0, 1);

				// 첫번째 클릭자리 순서에 맞는 부호 입력.
				if (first_sign == " " || first_sign == "+")
				{
					P_Sign_Btn.Text = "+";
				}
				else
				{
					P_Sign_Btn.Text = "-";
				}

				// 두번째 클릭자리 순서에 맞는 부호 입력.
				if (second_sign == "+")
				{
					M_Sign_Btn.Text = "+";
				}
				else
				{
					M_Sign_Btn.Text = "-";
				}

				// Text box에 들어가게 될 값의 앞 부호 제거
				keys_1 = keys_1.Substring(1);

				keys_2 = keys_2.Substring(1);

				// Text box에 순서에 맞는 수치값 입력
				Plus_TextBox.Text = keys_1;

				Minus_TextBox.Text = keys_2;
			}
		}

		// Add Button Event Handler
		private void Add_Btn_Click(object sender, EventArgs e)
		{
			// 텍스트 박스 비어있는지 확인.
			if (Plus_TextBox.Text == null || Plus_TextBox.Text == string.Empty)
			{
				MessageBox.Show("수치를 입력 해주세요.");
				Plus_TextBox.Focus();
				return;
			}
			else if (Minus_TextBox.Text == null || Minus_TextBox.Text == string.Empty)
			{
				MessageBox.Show("수치를 입력 해주세요.");
				Minus_TextBox.Focus();
				return;
			}

			// 최근 사용 목록 갯수 7개 넘지 않게 관리. (7개 초과 시 0부터 덮어씀)
			if (Extra_Count == 7)
			{
				Extra_Count = 0;
			}

			if (ComboBox_Count == 7)
			{
				ComboBox_Count = 0;
			}

			string first_value = Plus_TextBox.Text.Replace("\n", "");

			string second_value = Minus_TextBox.Text.Replace("\n", "");

			// Button text form: P "+", "0.3", M "-", "0.1" gives "+0.3\n-0.1".
			string keys_1 = P_Sign_Btn.Text + first_value + "\n" + M_Sign_Btn.Text + second_value;

			// + - 기호 파싱 후 계산을 위한 double형 변환
			double chk1 = 0;

			double chk2 = 0;

			double.TryParse(Plus_TextBox.Text, out chk1);

			double.TryParse(Minus_TextBox.Text, out chk2);

			// Signed values for comparison: "+0.3 / -0.1" becomes chk1 = 0.3 and chk2 = -0.1.
			if (P_Sign_Btn.Text != "+")
			{
				chk1 *= -1;
			}

			if (M_Sign_Btn.Text != "+")
			{
				chk2 *= -1;
			}

			// Preview_Values 값존재 유무 체크. (중복 체크를 위함.)
			// 중복값 확인. Preview Table
			Preview_Values.Clear();

			for (int i = 0; i < Preview_Item_TablePanel.Controls.Count; i++)
			{
				if (Preview_Item_TablePanel.Controls[i].Text != null)
				{
					Preview_Values.Add(Preview_Item_TablePanel.Controls[i].Text);
				}
			}
			
			// Preview 값과 입력값이 일치하는지 검사
			// 일치하는 경우, return
			for (int i = 0; i < Preview_Values.Count; i++)
			{
				// Each non-empty preset is parsed the same way. " 0.0" parses to 0, and trailing
				// "\r" counts as whitespace. So entering +0.1/-0.1 matches PM01_Btn and is
				// refused.
				if (Preview_Values[i] != string.Empty)
				{
					string chk1_string = Preview_Values[i].Substring(0, Preview_Values[i].IndexOf("\n"));
					string chk2_string = Preview_Values[i].Substring(Preview_Values[i].IndexOf("\n") + 1);

					double value1;
					double.TryParse(chk1_string, out value1);
					double value2;
					double.TryParse(chk2_string, out value2);

					if (chk1 == value1)
					{
						if (chk2 == value2)
						{
							MessageBox.Show("이미 등록 된 공차 수치입니다.");
							return;
						}
					}
				}
			}

			// Extra_btn 텍스트값 변경.
			Extra_Btns[Extra_Count].Text = keys_1;
			Extra_Btn_Values[Extra_Count] = keys_1;

			// combo value array 저장
			ComboBox_Value[ComboBox_Count] = P_Sign_Btn.Text + Plus_TextBox.Text + " / " + M_Sign_Btn.Text + Minus_TextBox.Text;

			// 123_Value_Combo[n] 값 저장(부호 + 수치 / 부호 + 수치)
			Extra_Combo_Values[ComboBox_Count] = ComboBox_Value[ComboBox_Count];

			// Combo Update
			Lately_ComboBox.Items.Add(ComboBox_Value[ComboBox_Count]);

			// 7개 이상 최근 사용 목록 갯수가 늘어나지 않도록 가장 먼저 저장 된 요소 삭제
			if (Lately_ComboBox.Items.Count > 7)
			{
				Lately_ComboBox.Items.RemoveAt(0);
			}

			// Extra_Btn_Value_Save
			Extra_Count++;
			ComboBox_Count++;

			// Preview_Values List 값 초기화
			Preview_Values.Clear();

			// Preview Table 값 List 저장
			for (int i = 0; i < Preview_Item_TablePanel.Controls.Count; i++)
			{
				if (Preview_Item_TablePanel.Controls[i].Text != null)
				{
					Preview_Values.Add(Preview_Item_TablePanel.Controls[i].Text);
				}
			}

		}

		// SignButton Event Handler
		private void P_Sign_Btn_Click(object sender, EventArgs e)
		{
			if (P_Sign_Btn.Text == "+")
			{
				P_Sign_Btn.Text = "-";
			}
			else
			{
				P_Sign_Btn.Text = "+";
			}
		}

		private void M_Sign_Btn_Click(object sender, EventArgs e)
		{
			if (M_Sign_Btn.Text == "+")
			{
				M_Sign_Btn.Text = "-";
			}
			else
			{
				M_Sign_Btn.Text = "+";
			}
		}

		// Clear_button event Handler
		private void Clear_Btn_Click(object sender, EventArgs e)
		{
			Plus_TextBox.Text = null;
			Minus_TextBox.Text = null;
		}
		#endregion

		// 적용: 솔리드에지에서 클릭한 치수에 공차 적용
		private void Lately_Btn_Click(object sender, EventArgs e)
		{
			// After a termination, application is null here, so each Apply reattaches through
			// Get_App.
			if (application == null)
			{
				application = Get_App();
			}
			// Starts a Solid Edge command whose mouse clicks and termination are routed back to
			// this form. The command stays active, and applies the tolerance on each click, until
			// Solid Edge ends it.
			Se_Command = application.CreateCommand(0);
			Se_Mouse = Se_Command.Mouse;
			Se_Mouse.MouseClick += Se_MouseClick;
			Se_Command.Terminate += Se_Command_Terminate;
			Se_Command.Start();
			Lately_Btn.Text = "적용 중";
		}

		// 종료
		private void Se_Command_Terminate()
		{
			// The label is reset on the form. Then the fields are cleared so that no later event
			// uses the ended command.
			this.Do(frm =>
			{
				frm.Terminate_Event();
			});
			// variable refresh
			Se_Command = null;
			Se_Mouse = null;
			application = null;
		}

		private void Terminate_Event()
		{
			if (Se_Command != null)
			{
				// Marks the command as finished on the Solid Edge side, if it is still held.
				Se_Command.Done = true;
			}
			Lately_Btn.Text = "적용";
		}

		// Form1_FormClosed Event
		private void Form1_FormClosed(object sender, FormClosedEventArgs e)
		{
			this.Write_ini();
		}

		// 파일 저장 메서드
		private void Write_ini()
		{
			// Saves each slot as value_0 to value_6 in section Btn_value. A slot that was never
			// filled is null, and a null value passed to WritePrivateProfileString deletes that
			// key.
			for (int i = 0; i < ComboBox_Value.Length; i++)
			{
				if (ComboBox_Value[i] != string.Empty || ComboBox_Value[i] != "" || ComboBox_Value[i] != null)
				{
					WritePrivateProfileString("Btn_value", "value_" + i, ComboBox_Value[i], path);
				}
			}
		}

		// 파일 읽기 메서드
		private void Read_ini()
		{
			StringBuilder returnValue = new StringBuilder(32);
			string first = "";
			string second = "";
			string combination = "";
			string Temp_value;

			// Reads value_0 to value_6 into a buffer of 32 characters. Each non-empty entry is
			// added to the combo and to the next extra button, which advances both counters, so
			// later Adds continue after the loaded ones.
			for (int i = 0; i < Extra_Combo_Values.Length; i++)
			{
				GetPrivateProfileString("Btn_value", "value_" + i, "", returnValue, 32, path);

				if (returnValue.ToString() != string.Empty)
				{
					// Btn value change
					ComboBox_Value[ComboBox_Count] = returnValue.ToString();

					Lately_ComboBox.Items.Add(ComboBox_Value[ComboBox_Count]);

					ComboBox_Count++;

					// Btn value read
					first = returnValue.ToString().Substring(0, returnValue.ToString().IndexOf(" "));

					Temp_value = returnValue.ToString().Substring(returnValue.ToString().IndexOf(" "));

					second = Temp_value.Substring(3);

					combination = first + "\n" + second;

					Extra_Btns[Extra_Count].Text = combination;
					Extra_Btn_Values[Extra_Count] = combination;
					Extra_Count++;

				}
			}

		}

		//SelectedIndexChanged Event
		private void Lately_ComboBox_SelectedIndexChanged(object sender, EventArgs e)
		{
			string first = "";
			string second = "";

			// Uses the same " / " split as Read_ini. Each part's first character sets its sign
			// button, and the rest fills the text box: "+0.3 / -0.1" gives P "+" 0.3 and M "-"
			// 0.1.
			first = Lately_ComboBox.Text.Substring(0, Lately_ComboBox.Text.IndexOf(" "));
			second = Lately_ComboBox.Text.Substring(Lately_ComboBox.Text.IndexOf(" ")).Substring(3);

			if (first.Substring(0, 1) == "+")
			{
				P_Sign_Btn.Text = "+";
				Plus_TextBox.Text = first.Substring(1);
			}
			else
			{
				P_Sign_Btn.Text = "-";
				Plus_TextBox.Text = first.Substring(1);
				
			}
			if(second.Substring(0, 1) == "+"){
				M_Sign_Btn.Text = "+";
				Minus_TextBox.Text = second.Substring(1);

			}
			else
			{
				M_Sign_Btn.Text = "-";
				Minus_TextBox.Text = second.Substring(1);
			}

		}

		#region window dll method
		// Window Dll Method
		[DllImport("kernel32")]
		private static extern long WritePrivateProfileString(string section, string key, string val, string filePath);

		[DllImport("kernel32")]
		private static extern int GetPrivateProfileString(string section, string key, string def, StringBuilder retVal, int size, string filePath);
		#endregion
	}
}
