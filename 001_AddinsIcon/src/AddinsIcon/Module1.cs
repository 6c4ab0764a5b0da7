using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Xml;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using SolidEdge.Framework.Interop;
using Console = System.Console;
using Application = System.Windows.Forms.Application;
using Environment = SolidEdge.Framework.Interop.Environment;
using Thread = System.Threading.Thread;

namespace AddinsIcon
{
    [StandardModule]
    internal sealed class Module1
    {
        public struct IconItem
        {
            public string name;
            public string Position;
            public string runName;
            public string imgname;
            public string caption;
            public string description;

        }
        /// <summary>
        /// Keyed by the first attribute of each product node. SortedList orders keys, so products
        /// are processed alphabetically, not in file order.
        /// </summary>
        static SortedList<string, List<IconItem>> cmdbarsList;

        [STAThread]
        public static void Main()
        {
            cmdbarsList = new SortedList<string, List<IconItem>>();
            Console.WriteLine("***************************************************");
            Console.WriteLine("Solid Edge Application에 SYVODEX Product Icon 생성");
            Console.WriteLine("***************************************************");
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine();
            if (getLoadIconListXML())
            {
                Console.WriteLine("Icon 생성을 시작 합니다.");
                Thread.Sleep(1000);
                AddToCommandBar();

                Console.WriteLine("Icon 생성이 완료 되었습니다.");
                Thread.Sleep(1000);
            }
            else
            {
                return;
            }
        }

        /// <summary>
        /// Writes a RUNASADMIN compatibility flag for Edge.exe under HKLM, which needs
        /// administrator rights. If the install path lookup fails, the value name is an empty
        /// string.
        /// </summary>
        private static void setRegeditAdministratorMode()
        {
            string installPath = "";

            try
            {
                Guid InstallClsData = new Guid("42E042A6-18A0-11D5-BBB2-00C04F79BEA5");
                SEInstallDataLib.SEInstallData install; 
                install = (SEInstallDataLib.SEInstallData)Activator.CreateInstance(Type.GetTypeFromCLSID(InstallClsData));
                installPath = install.GetInstalledPath();
                installPath += @"\Edge.exe";
            }
            catch (Exception e) { }


            RegistryKey pLocalMchn, pAppKey, pKey;
            pLocalMchn = Registry.LocalMachine;
            pAppKey = pLocalMchn.CreateSubKey(@"SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", RegistryKeyPermissionCheck.Default);

            pKey = pLocalMchn.OpenSubKey(@"SOFTWARE\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers", true);
            pKey.SetValue(installPath, "RUNASADMIN", RegistryValueKind.String);
        }

        private static bool getLoadIconListXML()
        {
            List<IconItem> prdctlist = default(List<IconItem>);

            string strXML = default(string);
            int i;
            XmlNode attrs, valueNode;
            XmlNode node;

            int j;
            IconItem itms;
            XmlDocument xmlD;
            try
            {
                strXML = Application.StartupPath;
                strXML += @"\productIconList.xml";
                // Returning false here makes Main exit without starting or touching Solid Edge.
                if (!File.Exists(strXML)) return false;
            }

            catch
            {
            }
            xmlD = new XmlDocument();
            Console.WriteLine(strXML);
            xmlD.Load(strXML);

            // 아이콘을 리스트로 보낼 것임
            // mainnode 선택
            attrs = xmlD.SelectSingleNode("/Products");
            //상위 노드 개수만큼 실행
            {
                // The Products node is assumed present. If it is missing, attrs is null and this
                // throws outside any try, so Main gets an exception instead of a false return.
                var forEndVar = checked(attrs.ChildNodes.Count - 1);
                i = 0;
                for (; i <= forEndVar; i++)
                {
                    valueNode = attrs.ChildNodes.Item(i);

                    try
                    {
                        // A product node whose first attribute came before adds its items to that
                        // product's list; the list is stored under the key after the items.
                        cmdbarsList.TryGetValue(valueNode.Attributes[0].InnerText, out prdctlist);

                        // 메뉴값 설정
                        prdctlist = prdctlist ?? new List<IconItem>();
                        {
                            var forEndVar1 = checked(valueNode.ChildNodes.Count - 1);
                            j = 0;
                            for (; j <= forEndVar1; j++)
                            {
                                node = valueNode.ChildNodes.Item(j);
                                itms = new IconItem();

                                try
                                {
                                    // Any missing attribute throws, and the whole item is dropped
                                    // with a notice. Items keep document order within each product.
                                    itms.name = node.Attributes["name"].InnerText;
                                    itms.Position = node.Attributes["position"].InnerText;
                                    itms.runName = node.Attributes["runname"].InnerText;
                                    itms.imgname = node.Attributes["imgname"].InnerText;
                                    itms.caption = node.Attributes["caption"].InnerText;
                                    itms.description = node.Attributes["description"].InnerText;
                                    prdctlist.Add(itms);
                                }
                                catch
                                {
                                    Console.WriteLine("Icon 항목의 속성이 부족합니다: " + node.OuterXml);
                                }

                                Application.DoEvents();
                            }
                        }
                    }
                    catch
                    {
                    }

                    try
                    {
                        cmdbarsList[valueNode.Attributes[0].InnerText] = prdctlist;
                    }
                    catch
                    {
                    }

                    Application.DoEvents();
                }
            }


            return true;
        }


        private static void getEdgeEnvironment(SolidEdge.Framework.Interop.Application edgeapp, string EnvironmentName, ref int errCnt, ref Environment rtnEvn)
        {
            // Solidedge2020 environment load시 편차가 심해 팅기는 경우가 있음. 
            // environment load시 잠시 기다렸다가.. 다시 해봄.. 다음단계에서 environment가 null 인지 체크하기 때문에 
            // 실제로 null 이 반환 되도 상관없음.
            // 최대 10번 loop 돌림.

            try
            {
                // 최대 10번 loop 돌린다.

                if (errCnt > 10)
                {
                    // 최종 loop는 애러 메시지를 보내며 종료됨.
                    rtnEvn = null;
                    // The caller resets errCnt before each lookup, so every lookup gets its own
                    // tries.
                    return;
                }

                // loop 시 마다 1초씩 CPU 비움.
                Thread.Sleep(1000);
                Application.DoEvents();
                rtnEvn = edgeapp.Environments.Item(EnvironmentName);
                // Reading Name forces a failure here when the environment came back null, which
                // sends control into the retry path.
                Console.WriteLine(rtnEvn.Name);
                // 만약 name이 Nothing 이 아니면 loop 탈출.
            }
            catch 
            {
                errCnt++;
                rtnEvn = null;
                // Retries by recursion, sharing one counter across the calls of one lookup. With a
                // 1 second wait per attempt, one failing environment costs about 12 seconds before
                // null is returned.
                getEdgeEnvironment(edgeapp, EnvironmentName, ref errCnt, ref rtnEvn);
                // Loop를 한번 더 돌림. / Recursive 함수
            }
        }

        private static void AddToCommandBar()
        {
            Environment prtenv = default(Environment);
            List<IconItem> prdctlist;
            bool mxCnsl = false;
            CommandBar cmdbr;
            CommandBarControl ctrl;
            int i;
            CommandBarControl ctrlx;
            int j;
            string Icnpt;
            int k;
            SolidEdge.Framework.Interop.Application edgeapp = null;
            string appname = "";
            mxCnsl = false;
            Icnpt = "";
            string rnpth = "";
            i = 0;
            try
            {
                // Attaches to a running Solid Edge. If none is running, GetObject throws and the
                // instance is created below.
                edgeapp = (SolidEdge.Framework.Interop.Application)Interaction.GetObject(null, "SolidEdge.Application");
            }
            catch 
            {
            }

            if (edgeapp == null)
            {
                edgeapp = (SolidEdge.Framework.Interop.Application)Interaction.CreateObject("SolidEdge.Application", "");
                // Only an instance this tool started is quit at the end; a session the user
                // already had open stays open.
                mxCnsl = true;
            }

            try
            {
                {
                    var forEndVar = checked(cmdbarsList.Count - 1);
                    j = 0;
                    for (; j <= forEndVar; j++)
                    {
                        prdctlist = cmdbarsList[cmdbarsList.Keys[j]];
                        {
                            var forEndVar1 = checked(prdctlist.Count - 1);
                            for (k = 0; k <= forEndVar1; k++)
                            {
                                try
                                {
                                    i = 0;
                                    getEdgeEnvironment(edgeapp, prdctlist[k].Position, ref i, ref prtenv);
                                    if (prtenv == null)
                                    {
                                        continue;
                                        // 바로 다음 loop로 이동
                                    }

                                    // A toolbar that does not exist may throw instead of returning
                                    // null; the per-item catch then only prints the message.
                                    cmdbr = prtenv.CommandBars.Item("DORRINO Utility");
                                    if (cmdbr == null)
                                        cmdbr = prtenv.CommandBars.Add("DORRINO Utility", 5, Type.Missing, Type.Missing);
                                    appname = Application.StartupPath + @"\";

                                    // Products whose name contains "masterlist" keep their Images
                                    // and Product folders in a subfolder named after the product,
                                    // e.g. StartupPath\MasterList\Images\icon.bmp.
                                    if (prdctlist[k].name.ToLower().IndexOf("masterlist") >= 0)
                                    {
                                        appname = appname + prdctlist[k].name + @"\";
                                    }

                                    ctrl = null;
                                    if (!cmdbr.Visible) cmdbr.Visible = true;
                                    Icnpt = appname + @"Images\" + prdctlist[k].imgname.ToString();
                                    rnpth = appname + @"Product\" + prdctlist[k].runName;
                                    // Buttons are matched by caption, so renaming a caption in the
                                    // XML adds a second button rather than updating the old one.
                                    if (!getcontrolName(cmdbr.Controls, prdctlist[k].caption, ref ctrl))
                                    {
                                        // A button is only created when both the executable and
                                        // the image file exist; otherwise the item is skipped
                                        // without a message.
                                        if (File.Exists(rnpth) & File.Exists(Icnpt))
                                        {
                                            // Add's return value is not used; the new control is
                                            // taken as the last item, so this relies on Add
                                            // appending at the end.
                                            cmdbr.Controls.Add(2, Type.Missing, Type.Missing, Type.Missing);
                                            ctrlx = cmdbr.Controls.Item(cmdbr.Controls.Count);
                                            ctrlx.FaceId = 15;
                                            ctrlx.OnAction = rnpth;
                                            ctrlx.TooltipText = prdctlist[k].caption;
                                            ctrlx.ShortcutText = "";
                                            ctrlx.DescriptionText = prdctlist[k].description;
                                            object[] styleArgs = new object[1];
                                            styleArgs[0] = SeButtonStyle.seButtonIconAndCaptionBelow;
                                            // Style is not declared on the CommandBarControl
                                            // interface, so it is set by late binding.
                                            NewLateBinding.LateSet(ctrlx, null, "Style", styleArgs, null, null);
                                            ctrlx.Caption = prdctlist[k].caption;
                                            Console.WriteLine(prdctlist[k].name + " Icon을 생성 하였습니다.");
                                            Thread.Sleep(1000);
                                        }
                                    }
                                    else
                                    {
                                        Console.WriteLine("SKIP");
                                        if (File.Exists(rnpth) & File.Exists(Icnpt))
                                        {
                                            if (Operators.CompareString(ctrl.OnAction, rnpth, false) != 0) ctrl.OnAction = rnpth;
                                            ctrl.Caption = prdctlist[k].caption;
                                            object[] existingStyleArgs = new object[1];
                                            existingStyleArgs[0] = SeButtonStyle.seButtonIconAndCaptionBelow;
                                            NewLateBinding.LateSet(ctrl, null, "Style", existingStyleArgs, null, null);
                                            ctrl.TooltipText = prdctlist[k].caption;
                                            ctrl.ShortcutText = "";
                                            ctrl.DescriptionText = prdctlist[k].description;
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                    Console.WriteLine(ex.Message);
                                }
                                Console.WriteLine("");
                                Application.DoEvents();
                            }

                            Application.DoEvents();
                        }

                        Application.DoEvents();
                    }
                }
            }
            catch 
            {
            }

            // Quit runs even when the loop above failed, because every exception is swallowed.
            if (mxCnsl) edgeapp.Quit();

            GC.Collect();
            Application.DoEvents();
        }

        /// <summary>
        /// Returns true and sets ctrl to the first control whose caption equals name; otherwise
        /// ctrl keeps its incoming value.
        /// </summary>
        private static bool getcontrolName(CommandBarControls ctls, string name, ref CommandBarControl ctrl)
        {
            var rtn = default(bool);
            int tstname;
            int loopEnd;
            rtn = false;
            tstname = 1;
            loopEnd = ctls.Count;
            for (tstname = 1; tstname <= loopEnd; tstname++)
            {
                // Caption comparison is ordinal and case-sensitive. Indexes are 1-based, as in the
                // COM collection.
                if (Operators.CompareString(ctls.Item(tstname).Caption, name, false) == 0)
                {
                    ctrl = ctls.Item(tstname);
                    rtn = true;
                    break;
                }
            }

            return rtn;
        }
    }
}
