/*
 * Converts a postal code string to an address through the native CYRIBEXTsf library's
 * GetReConvertList. GetZipCodeToAddress narrows the input to half-width characters and requires
 * every character to take one byte in Shift_JIS. It accepts the code in either 123-4567 or 1234567
 * form, inserting the hyphen in the latter. GetOneBlockChangeString_Sub then passes the hyphenated
 * code to the native call along with an unmanaged output buffer, and reads the result back as a
 * UTF-16 string. Rejected input or any exception comes back as null.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;

namespace IxtaTor
{
    /// <summary>
    /// Turns a Japanese postal code into an address by passing it to the CYRIBEXTsf reconversion
    /// library.
    /// </summary>
    public class CYRIBEXImeget
    {

        #region "메서드 - 생성자"
        public CYRIBEXImeget()
        {
        }

        #endregion

        #region "메서드 - 공개"
        /// <summary>
        /// Returns the address text, or null for null or empty input, input that fails a check, or
        /// any exception. Example: full-width "１２３４５６７" narrows to "1234567", which is not eight
        /// characters long, so it becomes "123-4567" and passes the second check.
        /// </summary>
        public string GetZipCodeToAddress(string StrVal_Source)
        {
            string returnValue = null;
            try
            {
                string strSource = StrVal_Source;
                if (!string.IsNullOrEmpty(strSource))
                {
                    //입력된 STRING(우편번호)를 반각 문자로 변환
                    strSource = Strings.StrConv(strSource, VbStrConv.Narrow, 0);

                    // Rejects text that still contains a character taking two Shift_JIS bytes
                    // after narrowing, such as a kanji.
                    if (IsAllNarrow(strSource) == true)
                    {
                        bool blnZipcode = false;
                        // IsZipcode is called with its three-digit option off, so only exactly
                        // eight characters in the form ddd-dddd pass here. Any extra character,
                        // such as a trailing line break, changes the length and fails.
                        if (IsZipcode(strSource) == true)
                        {
                            //우편번호로 인정될 경우
                            blnZipcode = true;
                        }
                        else
                        {
                            // Only seven-character input gets the hyphen retry, e.g. "1234567"
                            // becomes "123-4567". Seven characters that are not all digits still
                            // fail the second check.
                            if (strSource.Length == 7)
                            {
                                //7자리인 경우 '-' 문자열이 없으므로 추가해서 다시 체크
                                strSource = strSource.Substring(0, 3) + "-" + strSource.Substring(3);
                                blnZipcode = IsZipcode(strSource);
                            }
                        }
                        if (blnZipcode == true)
                        {
                            StringBuilder objStrB = new StringBuilder(strSource);
                            int intLength = 0;
                            // The StringBuilder carries the hyphenated code to the native call as
                            // a wide string.
                            returnValue = GetOneBlockChangeString_Sub(objStrB, ref intLength);

                        }
                    }
                }
            }
            catch
            {
            }
            return returnValue;
        }
        #endregion

        #region "메서드 - 변환"
        /// <summary>
        /// Hands the code to GetReConvertList together with a 5000-byte unmanaged buffer, which
        /// holds 2500 UTF-16 code units including the terminator. It then reads that buffer as a
        /// string. Exceptions around the native call are swallowed and leave strResult null.
        /// IntRef_ConvertSourceLength receives the length reported through the native call's third
        /// argument.
        /// </summary>
        private string GetOneBlockChangeString_Sub(StringBuilder StrVal_Text, ref int IntRef_ConvertSourceLength)
        {
            string returnValue = null;
            try
            {
                int intLength = 0;
                int intReConvCount = 0;
                string strResult = null;
                IntPtr pResult = new IntPtr();
                // AllocHGlobal memory lies outside the garbage collector, so the finally below has
                // to free it on every path.
                pResult = Marshal.AllocHGlobal(5000);
                try
                {
                    // The lock here and the unlock in the finally form a pair; the native call
                    // itself is given pResult, not the locked pointer.
                    IntPtr session = GlobalLock(pResult);
                    try
                    {
                        GetReConvertList(StrVal_Text, ref intReConvCount, ref intLength, pResult);
                        // Reads UTF-16 characters up to the first null character found in the
                        // buffer.
                        strResult = Marshal.PtrToStringUni(pResult);
                    }
                    catch
                    {
                    }
                    finally
                    {
                        bool blnUnLock = GlobalUnlock(session);
                    }
                }
                catch
                {
                }
                finally
                {
                    // The free runs even when the native call or the lock threw, because it sits
                    // in a finally.
                    if (pResult != IntPtr.Zero)
                    {
                        Marshal.FreeHGlobal(pResult);
                        pResult = IntPtr.Zero;
                    }
                }
                returnValue = strResult;
                IntRef_ConvertSourceLength = intLength;
            }
            catch
            {
            }
            return returnValue;
        }
        #endregion

        #region "메서드 - 판정"
        /// <summary>
        /// 우편번호인지 여부 확인
        /// </summary>
        private bool IsZipcode(string StrVal_Text, bool BlnVal_3CodeCheck = false)
        {
            bool returnValue = false;
            try
            {
                // Null or empty text returns false, whatever the flag says.
                if (!string.IsNullOrEmpty(StrVal_Text))
                {
                    //'-'를 포함한 8자리인지 체크
                    if (StrVal_Text.Length == 8)
                    {
                        bool blnCheck = true;
                        // 숫자 3자리 + '-' + 숫자 4자리로, '-' 기호가 4번째 자리에 있는지 확인
                        for (int i = 0; i <= StrVal_Text.Length - 1; i++)
                        {
                            // Example: "123-4567" passes; "1234-567" fails at index 3 because '4'
                            // is not '-'.
                            if (i == 3)
                            {

                                if (!(StrVal_Text[i].ToString() == "-"))
                                {

                                    blnCheck = false;
                                    break;
                                }
                            }
                            else
                            {
                                // The string tested holds one character, so the pattern matches
                                // only when that character is an ASCII digit 0 to 9.
                                if (!Regex.IsMatch(StrVal_Text[i].ToString(), "[0-9]+$"))
                                {

                                    blnCheck = false;
                                    break;
                                }
                            }
                        }
                        returnValue = blnCheck;
                    }
                    else
                    {
                        //3자리 코드도 허용하는 경우 체크
                        if (BlnVal_3CodeCheck == true)
                        {
                            // With the flag on, a bare three-digit prefix such as "123" is
                            // accepted.
                            if (StrVal_Text.Length == 3)
                            {
                                bool blnCheck = true;
                                // 숫자인지 체크
                                for (int i = 0; i <= StrVal_Text.Length - 1; i++)
                                {
                                    if (!Regex.IsMatch(StrVal_Text[i].ToString(), "[0-9]+$"))
                                    {
                                        blnCheck = false;
                                        break;
                                    }
                                }
                                returnValue = blnCheck;
                            }
                            else
                            {
                                // With the flag on, longer text passes when its first eight
                                // characters form ddd-dddd, whatever follows, e.g. "123-4567 rest"
                                // returns true.
                                if (StrVal_Text.Length > 8)
                                {

                                    //주소가 뒤에 붙은 경우를 위해 'xxx-yyyy'까지만 확인
                                    bool blnCheck = true;
                                    for (int i = 0; i <= 7; i++)
                                    {
                                        if (i == 3)
                                        {
                                            if (!(StrVal_Text[i].ToString() == "-"))
                                            {

                                                blnCheck = false;
                                                break;
                                            }
                                        }
                                        else
                                        {
                                            if (!Regex.IsMatch(StrVal_Text[i].ToString(), "[0-9]+$"))
                                            {

                                                blnCheck = false;
                                                break;
                                            }
                                        }
                                    }
                                    returnValue = blnCheck;

                                }
                            }
                        }

                    }
                }
            }
            catch
            {
            }
            return returnValue;
        }

        /// <summary>
        /// 반각문자인지 여부 확인
        /// </summary>
        private bool IsAllNarrow(string StrVal_Text)
        {
            bool returnValue = false;
            try
            {
                // Null or empty text counts as not narrow.
                if (string.IsNullOrEmpty(StrVal_Text) == false)
                {
                    // If the Shift_JIS encoding cannot be obtained, the exception is caught and
                    // the method returns false. Example: "123-4567" gives 8 bytes for 8 characters
                    // and returns true; "１２３" gives 6 bytes for 3 characters and returns false.
                    System.Text.Encoding enc = System.Text.Encoding.GetEncoding("Shift_JIS");

                    //반각문자는 1바이트, 전각은 2바이트이므로 바이트 수로 확인
                    if (enc.GetByteCount(StrVal_Text) == StrVal_Text.Length)
                    {
                        returnValue = true;
                    }
                }
            }
            catch
            {
            }
            return returnValue;
        }

        #endregion

        #region "메서드 - 외부 함수"
        /// <summary>
        /// Native entry point that takes the text as a wide string and may write a count and a
        /// source length through the two ref ints. The caller reads the result string from memory
        /// at the last pointer, which it allocates and frees itself.
        /// </summary>
        [DllImport("CYRIBEXTsf", EntryPoint = "GetReConvertList",
                CharSet = CharSet.Unicode,
                SetLastError = true)]
        private static extern void GetReConvertList([MarshalAs(UnmanagedType.LPWStr)]
                            StringBuilder Strc_ChangeString,
                            ref int IntRef_ReConvertCount,
                            ref int IntRef_pConvertSourceLength,
                            System.IntPtr IntRef_Value);

        /// <summary>
        /// GlobalLock and GlobalUnlock from kernel32 are used only as a pair around the native
        /// call.
        /// </summary>
        [DllImport("kernel32", EntryPoint = "GlobalLock", CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern IntPtr GlobalLock(IntPtr hMem);

        [DllImport("kernel32", EntryPoint = "GlobalUnlock", CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern bool GlobalUnlock(IntPtr hMem);
        #endregion
    }
}
