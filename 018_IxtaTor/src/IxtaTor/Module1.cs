/*
 * Command-line entry point that rewrites one Shift_JIS text file in place, replacing its content
 * with the address CYRIBEXImeget returns for it. Main captures the arguments into a static field
 * and stores the expected serial value. It then lets SetCommand parse the FL:, CH:, OP: and SN:
 * arguments. Conversion runs only when parsing succeeds and the SN: value equals the stored
 * serial. The new text goes to a .tmp file beside the original, which then takes the original's
 * place; every failure ends the program without output.
 */
using System;
using System.IO;
using Microsoft.VisualBasic;

namespace IxtaTor
{
    internal static class Module1
    {
        /// <summary>
        /// Filled from Environment.GetCommandLineArgs at the start of Main, so element 0 is the
        /// program path. SetCommand scans it and returns false while it is null.
        /// </summary>
        private static string[] StrMdl_Command = null;
        /// <summary>
        /// Expected serial value. SetSerialNo must run before the comparison in Main; otherwise
        /// GetSerialNo returns null, which no parsed SN: value can equal, since the least it holds
        /// is an empty string.
        /// </summary>
        private static string StrMdl_SNo = null;

        #region "メイン"
        [STAThread]
        public static void Main()
        {

            try
            {
                //引数の取得。
                StrMdl_Command = Environment.GetCommandLineArgs();

                string StrFileName = null;
                string StrSerialNo = null;
                int intChangeKind = -1;
                int intOption = -1;

                //シリアル№の設定。
                SetSerialNo();

                //シリアル№チェックに通れば変換処理を行う。
                while (true)
                {
                    //コマンドから値を取得する。
                    if (SetCommand(ref StrFileName, ref StrSerialNo, ref intChangeKind, ref intOption) && StrSerialNo == GetSerialNo())
                    {
                        //ファイルの存在チェック。
                        if (!System.IO.File.Exists(StrFileName))
                        {
                            // A missing or empty FL: file name also ends here, since File.Exists
                            // returns false for an empty path.
                            break;
                        }

                        //変換元ファイルの読込み。
                        string StrSource = My.MyProject.Computer.FileSystem.ReadAllText(StrFileName, System.Text.Encoding.GetEncoding("Shift_JIS"));
                        //変換処理クラスを宣言。
                        CYRIBEXImeget objAdrs = new CYRIBEXImeget();

                        // The whole file content is passed as the code, so a file holding anything
                        // besides one postal code makes GetZipCodeToAddress return null, and that
                        // null is passed to WriteAllText.
                        try
                        {
                            //郵便番号から住所に変換。
                            StrSource = objAdrs.GetZipCodeToAddress(StrSource);

                            //変換後ファイルの書込み。
                            string StrTempName = StrFileName + ".tmp";
                            // With append set to false, a .tmp file left from an earlier run is
                            // overwritten.
                            My.MyProject.Computer.FileSystem.WriteAllText(StrTempName, StrSource, false, System.Text.Encoding.GetEncoding("Shift_JIS"));

                            //ファイルの削除。
                            try
                            {
                                // The old file is deleted only after the new text is written to a
                                // temporary file, which is then moved into its place.
                                System.IO.File.Delete(StrFileName);
                            }
                            catch (Exception)
                            {

                            }

                            // Runs even when the delete above failed, because that failure is
                            // swallowed. An exception here goes to the catch below and leaves the
                            // .tmp file in place.
                            System.IO.File.Move(StrTempName, StrFileName);

                            break;
                        }
                        catch (Exception)
                        {
                            // Read, write and move failures end the loop without any report.
                            break;
                        }
                        finally
                        {
                            //変換処理クラス後始末。
                            objAdrs = null;
                        }
                    }
                    else
                    {
                        //ループを抜ける。
                        break;
                    }
                }

                return;

            }
            catch (Exception)
            {

            }
        }
        #endregion

        #region "パブリック関数"
        //引数取得。
        private static bool SetCommand(ref string StrRef_FileName, ref string StrRef_SerialNo, ref int IntRef_ChangeKind, ref int IntRef_Option)
        {
            bool returnValue = false;
            try
            {
                // All four outputs are reset first, so a missing argument leaves the file name and
                // serial empty and both numbers at -1.
                StrRef_FileName = "";
                StrRef_SerialNo = "";
                IntRef_ChangeKind = -1;
                IntRef_Option = -1;

                if (StrMdl_Command != null)
                {
                    // Later arguments with the same prefix overwrite earlier ones.
                    for (int i = 0; i <= StrMdl_Command.Length - 1; i++)
                    {
                        // Arguments of three characters or fewer, such as a bare "FL:", are
                        // skipped.
                        if (StrMdl_Command[i].Length > 3)
                        {
                            // Only the prefix is upper-cased, so "fl:" matches "FL:" while the
                            // value keeps its own case.
                            string StrWork = StrMdl_Command[i].ToUpper().Substring(0, 3);
                            switch (StrWork)
                            {
                                case "FL:":
                                    StrRef_FileName = StrMdl_Command[i].Substring(3);
                                    if (!string.IsNullOrEmpty(StrRef_FileName))
                                    {
                                        // One quote is stripped from each end, e.g. FL:"data.txt"
                                        // gives data.txt.
                                        if (StrRef_FileName.StartsWith("\"")) StrRef_FileName = StrRef_FileName.Substring(1);
                                    }
                                    if (!string.IsNullOrEmpty(StrRef_FileName))
                                    {
                                        if (StrRef_FileName.EndsWith("\"")) StrRef_FileName = StrRef_FileName.Substring(0, StrRef_FileName.Length - 1);
                                    }
                                    break;
                                case "CH:":
                                    {
                                        string StrWork2 = StrMdl_Command[i].Substring(3);
                                        // Values that Information.IsNumeric rejects leave the
                                        // number at -1.
                                        if (Information.IsNumeric(StrWork2)) IntRef_ChangeKind = Convert.ToInt32(StrWork2);
                                        break;
                                    }
                                case "OP:":
                                    {
                                        string StrWork2 = StrMdl_Command[i].Substring(3);
                                        if (Information.IsNumeric(StrWork2)) IntRef_Option = Convert.ToInt32(StrWork2);
                                        break;
                                    }
                                case "SN:":
                                    // The serial is kept as written, with no quote stripping, and
                                    // Main compares it by exact, case-sensitive equality.
                                    StrRef_SerialNo = StrMdl_Command[i].Substring(3);
                                    break;
                            }
                        }
                    }

                    // True whenever the argument array exists, even if no recognized argument was
                    // found; any exception returns false instead.
                    returnValue = true;
                }
            }
            catch
            {
            }
            return returnValue;
        }

        private static string GetSerialNo()
        {
            string returnValue = null;
            try
            {
                returnValue = StrMdl_SNo;
            }
            catch (Exception)
            {
            }
            return returnValue;
        }
        #endregion

        #region "プライベート関数"
        //使用者シリアル。
        private static void SetSerialNo()
        {
            // The value Main compares with the SN: argument.
            StrMdl_SNo = "SERIAL_NO_PLACEHOLDER";
        }
        #endregion
    }
}
