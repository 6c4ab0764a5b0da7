/*
 * Installs product buttons into Solid Edge command bars from an XML list kept beside the
 * executable. Main first parses productIconList.xml into productLists, which maps each product's
 * first attribute to its icon items. Only then does it attach to a running Solid Edge or start
 * one. AddToCommandBar walks every product in key order and every item in document order. For each
 * item it finds the environment named by the item's position, retrying on failure, makes sure a
 * named command bar exists and is visible, and then adds a button or refreshes an existing one
 * with the same caption. Failures are printed on the console, and the next item is tried.
 */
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
        /// <summary>
        /// One button described by the XML. Position names the Solid Edge environment to look up,
        /// runName and imgname are file names under the Product and Images folders, and caption is
        /// also the key for finding an existing button.
        /// </summary>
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
        /// Filled by getLoadIconListXML and read by AddToCommandBar, so it must be loaded first.
        /// SortedList keeps products ordered by key, so buttons are processed in key order rather
        /// than document order.
        /// </summary>
        static SortedList<string, List<IconItem>> productLists;

        [STAThread]
        public static void Main()
        {
            productLists = new SortedList<string, List<IconItem>>();
            Console.WriteLine("***************************************************");
            Console.WriteLine("Solid Edge Application에 SYVODEX Product Icon 생성");
            Console.WriteLine("***************************************************");
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine();
            Console.WriteLine();
            // Returns false only when the XML file is absent, and then nothing is touched in Solid
            // Edge.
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

        private static void setRegeditAdministratorMode()
        {
            string installPath = "";

            try
            {
                Guid InstallClsData = new Guid("42E042A6-18A0-11D5-BBB2-00C04F79BEA5");
                SEInstallDataLib.SEInstallData install = (SEInstallDataLib.SEInstallData)Activator.CreateInstance(Type.GetTypeFromCLSID(InstallClsData));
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
            List<IconItem> productList = default(List<IconItem>);

            string xmlPath = default(string);
            int i;
            XmlNode attrs, valueNode;
            XmlNode node;

            int j;
            IconItem item;
            XmlDocument xmlDocument;
            try
            {
                xmlPath = Application.StartupPath;
                xmlPath += @"\productIconList.xml";
                if (!File.Exists(xmlPath)) return false;
            }

            catch
            {
            }
            xmlDocument = new XmlDocument();
            Console.WriteLine(xmlPath);
            xmlDocument.Load(xmlPath);

            // 아이콘을 리스트로 보낼 것임
            // mainnode 선택
            attrs = xmlDocument.SelectSingleNode("/Products");
            //상위 노드 개수만큼 실행
            {
                // Visits every child of Products, including comment and whitespace nodes. Those
                // have no attributes, so reading Attributes[0] throws, both catches below swallow
                // it, and the node is skipped without storing anything.
                for (i = 0; i < attrs.ChildNodes.Count; i++)
                {
                    valueNode = attrs.ChildNodes.Item(i);

                    try
                    {
                        // A product node whose first attribute came before adds its items to that
                        // product's list; the list is stored under the key after the items.
                        productLists.TryGetValue(valueNode.Attributes[0].InnerText, out productList);

                        // 메뉴값 설정
                        productList = productList ?? new List<IconItem>();
                        {
                            for (j = 0; j < valueNode.ChildNodes.Count; j++)
                            {
                                node = valueNode.ChildNodes.Item(j);
                                item = new IconItem();

                                try
                                {
                                    // Any missing attribute throws, and the whole item is dropped
                                    // with a notice. Items keep document order within each product.
                                    item.name = node.Attributes["name"].InnerText;
                                    item.Position = node.Attributes["position"].InnerText;
                                    item.runName = node.Attributes["runname"].InnerText;
                                    item.imgname = node.Attributes["imgname"].InnerText;
                                    item.caption = node.Attributes["caption"].InnerText;
                                    item.description = node.Attributes["description"].InnerText;
                                    productList.Add(item);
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
                        // Stores the list even when none of its items were valid, so a product
                        // whose items all lacked attributes still appears with an empty list.
                        productLists[valueNode.Attributes[0].InnerText] = productList;
                    }
                    catch
                    {
                    }

                    Application.DoEvents();
                }
            }


            return true;
        }


        /// <summary>
        /// Looks up one environment by name and returns it through foundEnvironment, or null once
        /// the retries run out. Example: errCnt starts at 0 and each failed attempt adds 1, so
        /// attempts run at errCnt 0 through 10, which makes 11 one-second tries. The call entered
        /// with 11 returns null at once.
        /// </summary>
        private static void getEdgeEnvironment(SolidEdge.Framework.Interop.Application edgeapp, string EnvironmentName, ref int errCnt, ref Environment foundEnvironment)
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
                    foundEnvironment = null;
                    // The caller resets errCnt before each lookup, so every lookup gets its own
                    // tries.
                    return;
                }

                // loop 시 마다 1초씩 CPU 비움.
                Thread.Sleep(1000);
                Application.DoEvents();
                foundEnvironment = edgeapp.Environments.Item(EnvironmentName);
                // If Item returns null instead of throwing, reading Name throws, so a null result
                // also counts as a failed attempt.
                Console.WriteLine(foundEnvironment.Name);
                // 만약 name이 Nothing 이 아니면 loop 탈출.
            }
            catch 
            {
                errCnt++;
                foundEnvironment = null;
                // Retries by recursion, sharing one counter across the calls of one lookup. With a
                // 1 second wait per attempt, one failing environment costs about 12 seconds before
                // null is returned.
                getEdgeEnvironment(edgeapp, EnvironmentName, ref errCnt, ref foundEnvironment);
                // Loop를 한번 더 돌림. / Recursive 함수
            }
        }

        /// <summary>
        /// Walks productLists and creates or updates one button per item. A failure on one item is
        /// printed and does not stop the others.
        /// </summary>
        private static void AddToCommandBar()
        {
            Environment environment = default(Environment);
            List<IconItem> productList;
            bool quitAtEnd = false;
            CommandBar cmdbr;
            CommandBarControl ctrl;
            int tries;
            CommandBarControl newControl;
            int j;
            string iconPath;
            int k;
            SolidEdge.Framework.Interop.Application edgeapp = null;
            string productFolder = "";
            iconPath = "";
            string runPath = "";
            try
            {
                // Attaches to an already running Solid Edge. The exception raised when none is
                // running is swallowed, so the null check below can start an instance instead.
                edgeapp = (SolidEdge.Framework.Interop.Application)Interaction.GetObject(null, "SolidEdge.Application");
            }
            catch 
            {
            }

            if (edgeapp == null)
            {
                // A new instance is started only here, and quitAtEnd records that so this instance
                // is closed when the run ends.
                edgeapp = (SolidEdge.Framework.Interop.Application)Interaction.CreateObject("SolidEdge.Application", "");
                quitAtEnd = true;
            }

            try
            {
                {
                    for (j = 0; j < productLists.Count; j++)
                    {
                        productList = productLists[productLists.Keys[j]];
                        {
                            for (k = 0; k < productList.Count; k++)
                            {
                                try
                                {
                                    tries = 0;
                                    getEdgeEnvironment(edgeapp, productList[k].Position, ref tries, ref environment);
                                    if (environment == null)
                                    {
                                        // An environment that never loads skips only this item.
                                        // Later items naming the same environment retry the lookup
                                        // from scratch.
                                        continue;
                                        // 바로 다음 loop로 이동
                                    }

                                    // Items in the same environment share the one bar found by
                                    // this name. It is created only when the lookup returns null.
                                    // If the lookup throws, the item is reported and skipped.
                                    cmdbr = environment.CommandBars.Item("DORRINO Utility");
                                    if (cmdbr == null)
                                        cmdbr = environment.CommandBars.Add("DORRINO Utility", 5, Type.Missing, Type.Missing);
                                    productFolder = Application.StartupPath + @"\";

                                    // Names containing masterlist in any case get their own
                                    // subfolder. Example: name MasterList2 with imgname a.png
                                    // gives StartupPath\MasterList2\Images\a.png, while any other
                                    // name gives StartupPath\Images\a.png.
                                    if (productList[k].name.ToLower().IndexOf("masterlist") >= 0)
                                    {
                                        productFolder = productFolder + productList[k].name + @"\";
                                    }

                                    // Reset here because getControlByCaption leaves ctrl unchanged
                                    // when no caption matches.
                                    ctrl = null;
                                    if (!cmdbr.Visible) cmdbr.Visible = true;
                                    iconPath = productFolder + @"Images\" + productList[k].imgname;
                                    runPath = productFolder + @"Product\" + productList[k].runName;
                                    if (!getControlByCaption(cmdbr.Controls, productList[k].caption, ref ctrl))
                                    {
                                        // A button is created only when both the run file and the
                                        // image exist. Otherwise nothing is added and no message
                                        // is printed for the item.
                                        if (File.Exists(runPath) & File.Exists(iconPath))
                                        {
                                            cmdbr.Controls.Add(2, Type.Missing, Type.Missing, Type.Missing);
                                            // Reads back the last control, which relies on Add
                                            // placing the new control at the end of the
                                            // collection.
                                            newControl = cmdbr.Controls.Item(cmdbr.Controls.Count);
                                            newControl.FaceId = 15;
                                            newControl.OnAction = runPath;
                                            newControl.TooltipText = productList[k].caption;
                                            newControl.ShortcutText = "";
                                            newControl.DescriptionText = productList[k].description;
                                            object[] styleArgs = new object[1];
                                            styleArgs[0] = SeButtonStyle.seButtonIconAndCaptionBelow;
                                            // Style is set by late binding because the
                                            // CommandBarControl interface used here declares no
                                            // Style member.
                                            NewLateBinding.LateSet(newControl, null, "Style", styleArgs, null, null);
                                            newControl.Caption = productList[k].caption;
                                            Console.WriteLine(productList[k].name + " Icon을 생성 하였습니다.");
                                            Thread.Sleep(1000);
                                        }
                                    }
                                    else
                                    {
                                        // SKIP is printed, yet the existing button is still
                                        // brought up to date below when both files exist.
                                        Console.WriteLine("SKIP");
                                        if (File.Exists(runPath) & File.Exists(iconPath))
                                        {
                                            // OnAction is compared case-sensitively and written
                                            // only when it differs.
                                            if (Operators.CompareString(ctrl.OnAction, runPath, false) != 0) ctrl.OnAction = runPath;
                                            ctrl.Caption = productList[k].caption;
                                            object[] existingStyleArgs = new object[1];
                                            existingStyleArgs[0] = SeButtonStyle.seButtonIconAndCaptionBelow;
                                            NewLateBinding.LateSet(ctrl, null, "Style", existingStyleArgs, null, null);
                                            ctrl.TooltipText = productList[k].caption;
                                            ctrl.ShortcutText = "";
                                            ctrl.DescriptionText = productList[k].description;
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // Catches errors from any step for this item, bar creation
                                    // included, so the loop goes on with the next item.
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

            // Closes Solid Edge only if this run started it. An instance the user already had open
            // is left running.
            if (quitAtEnd) edgeapp.Quit();

            GC.Collect();
            Application.DoEvents();
        }

        /// <summary>
        /// Returns true and sets ctrl to the first control whose caption matches exactly, case
        /// included. With no match or an empty collection it returns false, and ctrl keeps its
        /// value.
        /// </summary>
        private static bool getControlByCaption(CommandBarControls ctls, string name, ref CommandBarControl ctrl)
        {
            bool found = false;
            // COM collection indexes run from 1 to Count inclusive.
            for (int index = 1; index <= ctls.Count; index++)
            {
                if (Operators.CompareString(ctls.Item(index).Caption, name, false) == 0)
                {
                    ctrl = ctls.Item(index);
                    found = true;
                    break;
                }
            }

            return found;
        }
    }
}
