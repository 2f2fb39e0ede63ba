' Wraps file-system and shell lookups for a menu. File and Folder each take a directory path
' through their Path setter. That setter captures the files or subfolders into an array once, and
' the indexed getters then read names, paths, sizes, times and attributes from it, returning
' Nothing, zero or an empty string for a bad index. Both honour an optional caller-supplied list
' of paths to skip, and Folder can also drop shortcut-style folders and sort the rest with
' NSDFolderNameComparer. FileFolderIcon calls shell32 SHGetFileInfo for a path or a special-folder
' item ID list, caching the latest icon, handle, display name and type name in fields that its
' later getters read. ShortCut reads and writes .lnk files through the late-bound Wscript.Shell
' COM object, which Option Strict Off permits.
Option Strict Off
Option Explicit On
Option Compare Binary
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices
Imports DI = System.IO.DirectoryInfo
Imports FI = System.IO.FileInfo
Imports SyneLin
Public Class FileFolder

	''' <summary>
	''' Orders DirectoryInfo objects by FullName; Nothing sorts before everything, and a
	''' non-DirectoryInfo sorts before a DirectoryInfo, so Array.Sort never casts a wrong type here.
	''' </summary>
	Public Class NSDFolderNameComparer
		Implements IComparer

		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
			If x Is Nothing AndAlso y Is Nothing Then
				Return 0
			ElseIf x Is Nothing Then
				Return -1
			ElseIf y Is Nothing Then
				Return 1
			ElseIf TypeOf x Is DI = False Then
				Return -1
			ElseIf TypeOf y Is DI = False Then
				Return 1
			Else
				' String.Compare with two arguments is culture-sensitive and case-sensitive, so
				' "C:\a" sorts before "C:\B" rather than after it as raw code points would place
				' it.
				Return String.Compare(CType(x, DI).FullName, CType(y, DI).FullName)
			End If
		End Function
	End Class

	''' <summary>
	''' Setting Path fills FileList once and every indexed getter reads that array, so results stay
	''' fixed until Path is set again even if the folder changes on disk.
	''' </summary>
	Friend Class File
		Implements IDisposable

		Private StrCls_FullPath As String
		Private IntCls_FileCount As Integer
		''' <summary>
		''' Holds the directory's top-level files; it is Nothing when the folder is missing, skipped
		''' or unreadable, and the indexed getters then fall into their Catch branches.
		''' </summary>
		Private FileList() As FI
		''' <summary>
		''' Optional list of folder paths to skip, matched with ArrayList.IndexOf, which uses String
		''' equality, so only an exact, case-sensitive match of the full path blocks listing.
		''' </summary>
		Private Cls_UnauthorizedAccessException_FolderList As ArrayList = Nothing
		''' <summary>ファイル一覧をクリア</summary>
		Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
			' Erase sets the array to Nothing, so after Dispose every indexed getter returns its
			' fallback value.
			Erase FileList
			StrCls_FullPath = Nothing
			IntCls_FileCount = 0
		End Sub
		''' <summary>フォルダのパス</summary>
		Friend Property Path() As String
			Get
				Path = StrCls_FullPath
			End Get
			Set(ByVal Value As String)
				'パス設定
				StrCls_FullPath = Value
				'ファイルの数をクリア 
				IntCls_FileCount = 0
				'フォルダが存在すれば 
				Try
					' Any exception from the existence check or GetFiles, such as access denied,
					' lands in the Catch, which leaves FileList Nothing and Count at zero.
					If System.IO.Directory.Exists(StrCls_FullPath) = True Then
						'含まれているファイルすべてを 
						If FileList Is Nothing = False Then
							Erase FileList
						End If
						Dim blnVal_GetFile As Boolean = True
						If Cls_UnauthorizedAccessException_FolderList Is Nothing = False Then
							' Example: with the list holding "C:\Data" and Path set to "C:\Data",
							' GetFiles is skipped, FileList stays Nothing and Count stays zero;
							' "c:\data" would not match and would be listed.
							If Cls_UnauthorizedAccessException_FolderList.IndexOf(StrCls_FullPath) <> -1 Then
								blnVal_GetFile = False
							End If
						End If
						If blnVal_GetFile = True Then
							' The "*" pattern with TopDirectoryOnly lists every file directly in
							' the folder and none inside its subfolders.
							FileList = New DI(StrCls_FullPath).GetFiles("*", SearchOption.TopDirectoryOnly)
							'ファイルの数を計算 
							IntCls_FileCount = FileList.Length
						End If
					Else
						'指定されたフォルダが見つからない 
						Erase FileList
					End If
				Catch
					'エラー 
					Erase FileList
				End Try
			End Set
		End Property
		''' <summary>ファイルの数</summary>
		Friend Property Count() As Integer
			Get
				' Count mirrors the length captured when Path was set; its setter ignores values,
				' so it cannot drift from FileList.
				Count = IntCls_FileCount
			End Get
			Set(ByVal Value As Integer)
				'設定不可 
			End Set
		End Property
		''' <summary>ファイル名</summary>
		Friend Property Name(ByVal IntVal_Index As Integer) As String
			Get
				Try
					' An index outside 0 to Count - 1, or a Nothing FileList, throws, and the
					' Catch turns it into Nothing, so callers can probe indexes without bounds
					' checks.
					Name = FileList(IntVal_Index).Name
				Catch
					Name = Nothing
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>最後の拡張子</summary>
		Friend Property Extension(ByVal IntVal_Index As Integer) As String
			Get
				Try
					' FileInfo.Extension includes the leading dot and only the last extension, so
					' ".txt" becomes "txt", "a.tar.gz" gives "gz", a bare "." gives "", and no
					' extension stays "".
					Dim StrVal_Buff As String = FileList(IntVal_Index).Extension
					If 1 <= StrVal_Buff.Length AndAlso StrVal_Buff.Substring(0, 1) = "." Then
						If 2 <= StrVal_Buff.Length Then
							StrVal_Buff = StrVal_Buff.Substring(1)
						Else
							StrVal_Buff = ""
						End If
					End If
					Extension = StrVal_Buff
				Catch
					Extension = ""
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>パス名</summary>
		Friend Property FullPath(ByVal IntVal_Index As Integer) As String
			Get
				Try
					FullPath = FileList(IntVal_Index).FullName
				Catch
					FullPath = Nothing
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>ファイルサイズ</summary>
		Friend Property Size(ByVal IntVal_Index As Integer) As Long
			Get
				Try
					' Length is the size in bytes; the Catch returns 0 for a bad index, which
					' reads the same as an empty file.
					Size = FileList(IntVal_Index).Length
				Catch
					Size = 0
				End Try
			End Get
			Set(ByVal Value As Long)
				'設定不可 
			End Set
		End Property
		''' <summary>作成時刻</summary>
		Friend Property MakeTime(ByVal IntVal_Index As Integer) As Date
			Get
				Try
					' Nothing for a Date is Date.MinValue, so a bad index yields that minimum date
					' instead of an error.
					MakeTime = FileList(IntVal_Index).CreationTime
				Catch
					MakeTime = Nothing
				End Try
			End Get
			Set(ByVal Value As Date)
				'設定不可 
			End Set
		End Property
		''' <summary>最終更新</summary>
		Friend Property LastTime(ByVal IntVal_Index As Integer) As Date
			Get
				Try
					LastTime = FileList(IntVal_Index).LastWriteTime
				Catch
					LastTime = Nothing
				End Try
			End Get
			Set(ByVal Value As Date)
				'設定不可 
			End Set
		End Property
		''' <summary>属性</summary>
		Friend Property Attributes(ByVal IntVal_Index As Integer) As FileAttributes
			Get
				Try
					' Nothing converts to the zero FileAttributes value, so a bad index reads as
					' no flags set.
					Attributes = FileList(IntVal_Index).Attributes
				Catch
					Attributes = Nothing
				End Try
			End Get
			Set(ByVal Value As FileAttributes)
				'設定不可 
			End Set
		End Property
		''' <summary>属性 DRHSACE</summary>
		Friend Property AttributesString(ByVal IntVal_Index As Integer) As String
			Get
				' Letters are appended in fixed D R H S A C E order for each set flag; under
				' Option Strict Off the And result converts to Boolean, nonzero meaning True.
				' Example: ReadOnly plus Archive gives "RA"; a bad index fails on the first test
				' and returns "".
				AttributesString = ""
				Try
					If FileList(IntVal_Index).Attributes And FileAttributes.Directory Then AttributesString &= "D"
					If FileList(IntVal_Index).Attributes And FileAttributes.ReadOnly Then AttributesString &= "R"
					If FileList(IntVal_Index).Attributes And FileAttributes.Hidden Then AttributesString &= "H"
					If FileList(IntVal_Index).Attributes And FileAttributes.System Then AttributesString &= "S"
					If FileList(IntVal_Index).Attributes And FileAttributes.Archive Then AttributesString &= "A"
					If FileList(IntVal_Index).Attributes And FileAttributes.Compressed Then AttributesString &= "C"
					If FileList(IntVal_Index).Attributes And FileAttributes.Encrypted Then AttributesString &= "E"
				Catch
					Return AttributesString
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>
		''' Holds the caller's ArrayList by reference; it is only read during the next Path
		''' assignment, so it must be set before Path to take effect.
		''' </summary>
		Friend Property UnauthorizedAccessExceptionFolderList As ArrayList
			Get
				Return Cls_UnauthorizedAccessException_FolderList
			End Get
			Set(ByVal Value As ArrayList)
				Cls_UnauthorizedAccessException_FolderList = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Same snapshot pattern as File, for subdirectories, with optional shortcut-folder filtering
	''' and full-path sorting done inside the Path setter.
	''' </summary>
	Friend Class Folder
		Implements IDisposable

		Private StrCls_FullPath As String
		Private IntCls_FolderCount As Integer
		Private FolderList() As DI
		''' <summary>
		''' When False, the Path setter removes folders that contain both target.lnk and a
		''' System-attributed Desktop.ini; the default True keeps every folder.
		''' </summary>
		Private BlnCls_ShortCutView As Boolean = True
		''' <summary>
		''' When True, the default, the Path setter sorts the captured list by FullName after any
		''' filtering.
		''' </summary>
		Private BlnCls_FullNameSort As Boolean = True
		''' <summary>
		''' Kept as a String so it can be passed as the suffix argument of FullPath when building
		''' paths to files inside each folder.
		''' </summary>
		Private StrCls_System_IO_Path_DirectorySeparatorChar As String = System.IO.Path.DirectorySeparatorChar
		Private Cls_UnauthorizedAccessException_FolderList As ArrayList = Nothing
		''' <summary>フォルダをクリア</summary>
		Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
			Erase FolderList
			StrCls_FullPath = Nothing
			IntCls_FolderCount = 0
			' Unlike File.Dispose, this also drops the skip list reference, so it must be assigned
			' again before the instance is reused.
			Cls_UnauthorizedAccessException_FolderList = Nothing
		End Sub
		''' <summary>ショートカットのフォルダを表示する</summary>
		Friend Property ViewShortcutFolder As Boolean
			Get
				Return BlnCls_ShortCutView
			End Get
			Set(ByVal value As Boolean)
				' Read only during the next Path assignment; changing it does not refilter a list
				' already loaded.
				BlnCls_ShortCutView = value
			End Set
		End Property
		''' <summary>フォルダのパス</summary>
		Friend Property Path(Optional ByVal IntVal_SearchOption As SearchOption = SearchOption.TopDirectoryOnly) As String
			Get
				Path = StrCls_FullPath
			End Get
			Set(ByVal Value As String)
				'パス設定
				StrCls_FullPath = Value
				'フォルダの数をクリア 
				IntCls_FolderCount = 0
				'フォルダが存在すれば 
				Try
					' The optional SearchOption goes to GetDirectories, so AllDirectories captures
					' every nested folder, and the shortcut filter and sort then apply to that
					' whole list.
					If System.IO.Directory.Exists(StrCls_FullPath) = True Then
						'含まれているフォルダすべてを 
						If FolderList Is Nothing = False Then
							Erase FolderList
						End If
						Dim blnVal_GetFolder As Boolean = True
						If Cls_UnauthorizedAccessException_FolderList Is Nothing = False Then
							If Cls_UnauthorizedAccessException_FolderList.IndexOf(StrCls_FullPath) <> -1 Then
								blnVal_GetFolder = False
							End If
						End If
						If blnVal_GetFolder = True Then
							FolderList = New DI(StrCls_FullPath).GetDirectories("*", IntVal_SearchOption)
						End If
						' FolderList can still be Nothing here when the path was on the skip list,
						' because it was erased above; Count then stays zero.
						If FolderList Is Nothing = False Then
							'フォルダの数を計算 
							IntCls_FolderCount = FolderList.Length
							' IntCls_FolderCount serves as a Boolean under Option Strict Off, so
							' filtering runs only when at least one folder was found.
							If BlnCls_ShortCutView = False AndAlso IntCls_FolderCount Then
								Dim FolderListTemp() As DI = Nothing
								' ReDim takes an upper bound, giving Count + 1 slots, enough to
								' hold every folder when none is filtered out.
								ReDim FolderListTemp(IntCls_FolderCount)
								Dim i As Integer = 0
								Dim blnVal_Hidden As Boolean = True
								Dim StrVal_LnkFile As String = ""
								For z As Integer = 0 To IntCls_FolderCount - 1
									blnVal_Hidden = True
									' FullPath reads FolderList, which still holds the unfiltered
									' array throughout this loop, so index z stays aligned; the
									' separator suffix turns "C:\A" into "C:\A\" before the file
									' name is appended.
									StrVal_LnkFile = FullPath(z, StrCls_System_IO_Path_DirectorySeparatorChar) & "target.lnk"
									' A folder is dropped only if all three hold: target.lnk
									' exists, Desktop.ini exists, and Desktop.ini has the System
									' attribute; failing any test keeps the folder.
									blnVal_Hidden = System.IO.File.Exists(StrVal_LnkFile)
									If blnVal_Hidden = True Then
										StrVal_LnkFile = FullPath(z, StrCls_System_IO_Path_DirectorySeparatorChar) & "Desktop.ini"
										If System.IO.File.Exists(StrVal_LnkFile) = False Then
											blnVal_Hidden = False
										Else
											Dim File As New FI(StrVal_LnkFile)
											If (File.Attributes And System.IO.FileAttributes.System) <> FileAttributes.System Then
												'System 属性が セットされていない 
												blnVal_Hidden = False
											End If
										End If
									End If
									If blnVal_Hidden = False Then
										' Kept folders are copied in their original order, and i
										' counts them.
										FolderListTemp(i) = FolderList(z)
										i += 1
									End If
								Next
								' Example: 5 folders of which 2 are shortcut folders gives i = 3,
								' so FolderList is rebuilt with 3 entries and Count becomes 3; if
								' all 5 qualify, i = 0 and the list is erased.
								If i <> IntCls_FolderCount Then
									If i = 0 Then
										Erase FolderList
										IntCls_FolderCount = 0
									Else
										ReDim FolderList(i - 1)
										For z As Integer = 0 To i - 1
											FolderList(z) = FolderListTemp(z)
										Next
										IntCls_FolderCount = FolderList.Length
									End If
								End If
								Erase FolderListTemp
							End If
						End If
					Else
						'フォルダは 無い 
						Erase FolderList
					End If
				Catch Exp As Exception
					'エラー 
					Erase FolderList
				Finally
					' Finally runs after both success and the Catch, so sorting is attempted on
					' every Path assignment; after an error FolderList is Nothing and the sort is
					' skipped.
					If BlnCls_FullNameSort = True Then
						'フルネーム順 にソートする場合 
						If FolderList Is Nothing = False Then
							If 1 < FolderList.Length Then
								Dim FFC As New NSDFolderNameComparer
								' Sorting the first Count entries covers the whole array in every
								' branch above, and lists of zero or one folder are left as they
								' are.
								Array.Sort(FolderList, 0, IntCls_FolderCount, FFC)
							End If
						End If
					End If
				End Try
			End Set
		End Property
		''' <summary>フォルダの数</summary>
		Friend Property Count() As Integer
			Get
				Count = IntCls_FolderCount
			End Get
			Set(ByVal Value As Integer)
				'設定不可 
			End Set
		End Property
		''' <summary>フォルダ名</summary>
		Friend Property Name(ByVal IntVal_Index As Integer) As String
			Get
				Try
					Name = FolderList(IntVal_Index).Name
				Catch
					Name = Nothing
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>パス名</summary>
		Friend Property FullPath(ByVal IntVal_Index As Integer, Optional ByVal StrVal_AddLastMark As String = "") As String
			Get
				Try
					' The suffix prepares a path for appending a file name, e.g. FullPath(0, "\")
					' gives "C:\A\" for folder "C:\A"; a bad index returns Nothing, not the suffix
					' alone.
					FullPath = FolderList(IntVal_Index).FullName & StrVal_AddLastMark
				Catch
					FullPath = Nothing
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>作成時刻</summary>
		Friend Property MakeTime(ByVal IntVal_Index As Integer) As Date
			Get
				Try
					MakeTime = FolderList(IntVal_Index).CreationTime
				Catch
					MakeTime = Nothing
				End Try
			End Get
			Set(ByVal Value As Date)
				'設定不可 
			End Set
		End Property
		''' <summary>最終更新</summary>
		Friend Property LastTime(ByVal IntVal_Index As Integer) As Date
			Get
				Try
					LastTime = FolderList(IntVal_Index).LastWriteTime
				Catch
					LastTime = Nothing
				End Try
			End Get
			Set(ByVal Value As Date)
				'設定不可 
			End Set
		End Property
		''' <summary>属性</summary>
		Friend Property Attributes(ByVal IntVal_Index As Integer) As FileAttributes
			Get
				Try
					Attributes = FolderList(IntVal_Index).Attributes
				Catch
					Attributes = Nothing
				End Try
			End Get
			Set(ByVal Value As FileAttributes)
				'設定不可 
			End Set
		End Property
		''' <summary>属性 DRHSACE</summary>
		Friend Property AttributesString(ByVal IntVal_Index As Integer) As String
			Get
				AttributesString = ""
				Try
					' A directory entry always carries the Directory flag, so results start with
					' "D"; a hidden folder gives "DH".
					If FolderList(IntVal_Index).Attributes And FileAttributes.Directory Then AttributesString &= "D"
					If FolderList(IntVal_Index).Attributes And FileAttributes.ReadOnly Then AttributesString &= "R"
					If FolderList(IntVal_Index).Attributes And FileAttributes.Hidden Then AttributesString &= "H"
					If FolderList(IntVal_Index).Attributes And FileAttributes.System Then AttributesString &= "S"
					If FolderList(IntVal_Index).Attributes And FileAttributes.Archive Then AttributesString &= "A"
					If FolderList(IntVal_Index).Attributes And FileAttributes.Compressed Then AttributesString &= "C"
					If FolderList(IntVal_Index).Attributes And FileAttributes.Encrypted Then AttributesString &= "E"
				Catch
					Return AttributesString
				End Try
			End Get
			Set(ByVal Value As String)
				'設定不可 
			End Set
		End Property
		''' <summary>フォルダ名は 最後にフルネームでソート</summary>
		Friend Property SortFullPath As Boolean
			Get
				Return BlnCls_FullNameSort
			End Get
			Set(ByVal value As Boolean)
				' Takes effect only at the next Path assignment; a list already loaded is not
				' resorted.
				BlnCls_FullNameSort = value
			End Set
		End Property
		Friend Property UnauthorizedAccessExceptionFolderList As ArrayList
			Get
				Return Cls_UnauthorizedAccessException_FolderList
			End Get
			Set(ByVal Value As ArrayList)
				Cls_UnauthorizedAccessException_FolderList = Value
			End Set
		End Property
	End Class

	''' <summary>ファイルアイコン取得</summary>
	Friend Class FileFolderIcon
		Implements IDisposable

		''' <summary>
		''' A Declare without a character-set keyword uses ANSI marshaling, so the SHFILEINFO string
		''' buffers are exchanged as ANSI text.
		''' </summary>
		Private Declare Function SHGetFileInfo Lib "shell32.dll" Alias "SHGetFileInfo" _
			(ByVal pszPath As String, ByVal dwFileAttributes As Integer, _
			ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As _
			Integer) As IntPtr
		Private Declare Function DestroyIcon Lib "user32.dll" Alias "DestroyIcon" (ByVal hIcon As IntPtr) As Integer
		''' <summary>
		''' Same SHGetFileInfo entry point declared with an IntPtr first argument, so an item ID
		''' list from SHGetSpecialFolderLocation can be passed when SHGFI_PIDL is set.
		''' </summary>
		Private Declare Function SHGetFileInfoIntPath Lib "shell32.dll" Alias "SHGetFileInfo" _
			(ByVal pszPath As IntPtr, ByVal dwFileAttributes As Integer, _
			ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As _
			Integer) As IntPtr
		Private Declare Function ImageList_GetIcon Lib "comctl32.dll" _
			(ByVal himl As IntPtr, ByVal i As Integer, ByVal flags As Integer) As IntPtr

		''' <summary>
		''' Sets the 260-character fixed buffers in the marshaled structures and the default result
		''' of GetSpecialFolderPath.
		''' </summary>
		Private Const MAX_PATH As Integer = 260

		'定数（＊表示）
		'SHGetFileInfoのuFlags
		Friend Const SHGFI_ICON As Integer = &H100              'アイコンを取得
		Friend Const SHGFI_LARGEICON As Integer = &H0           '大きいアイコン
		Friend Const SHGFI_SMALLICON As Integer = &H1           '小さいアイコン
		Friend Const SHGFI_OPENICON As Integer = &H2            '開いた状態のアイコンを取得
		Friend Const SHGFI_DISPLAYNAME As Integer = &H200       'ファイルのレジストリに登録されている名前を取得＊使わない
		Friend Const SHGFI_TYPENAME As Integer = &H400          'アイコンのタイプを取得するフラグ＊追加
		Friend Const SHGFI_ATTRIBUTES As Integer = &H800        'ファイルの属性を取得するフラグ
		Friend Const SHGFI_ICONLOCATION As Integer = &H1000     'アイコンのパス名とインデックス番号を取得
		Friend Const SHGFI_EXETYPE As Integer = &H2000          '実行ファイルの種類を取得
		Friend Const SHGFI_SYSICONINDEX As Integer = &H4000     'ファイルのアイコンのシステムイメージリスト中のインデックス番号を取得
		Friend Const SHGFI_LINKOVERLAY As Integer = &H8000      'シェルの Link オーバーレイアイコンを取得
		Friend Const SHGFI_SELECTED As Integer = &H10000	    '選択状態のアイコンを取得
		Friend Const SHGFI_SHELLICONSIZE As Integer = &H4       '大・中サイズのシェルイメージリストから取得する
		Friend Const SHGFI_PIDL As Integer = &H8                '引数pszPathにPIDLを指定
		Friend Const SHGFI_USEFILEATTRIBUTES As Integer = &H10  'ファイルの存在を確認しない＊使わない
		'定数（＊表示）
		'ImageList_GetIconのflags
		Friend Const ILD_NORMAL As Integer = &H0                '通常表示
		Friend Const ILD_TRANSPARENT As Integer = &H1           '透過表示
		Friend Const ILD_BLEND25 As Integer = &H2               '25％明るく表示
		Friend Const ILD_SELECTED As Integer = &H4              'ハイライト表示
		Friend Const ILD_FOCUS As Integer = &H4                 'フォーカス時ハイライト表示
		Friend Const ILD_MASK As Integer = &H10
		Friend Const ILD_IMAGE As Integer = &H20
		Friend Const ILD_ROP As Integer = &H40
		Friend Const ILD_OVERLAYMASK As Integer = &HF00
		''' <summary>
		''' The four fields hold the latest lookup and are shared by all getters, so GetDisplayName
		''' read after GetIcon on another path reports that other path.
		''' </summary>
		Private myIcon As System.Drawing.Icon = Nothing
		Private myDisplayName As String = Nothing
		Private myTypeName As String = Nothing
		''' <summary>
		''' Icon.FromHandle does not take ownership of the handle, so disposing myIcon leaves the
		''' native icon alive; this copy lets a caller release it through NSDDestroyIcon.
		''' </summary>
		Private MyhIcon As IntPtr = 0

		''' <summary>
		''' Field order and fixed string sizes match the native layout, so Marshal.SizeOf yields the
		''' size SHGetFileInfo expects in cbFileInfo.
		''' </summary>
		Private Structure SHFILEINFO
			Public hIcon As IntPtr           ' icon
			Public iIcon As Integer          ' index of icon
			Public dwAttributes As Integer   ' SFGAO_ flags(属性取得)
			<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szDisplayName As String '拡張子が表示された本当の名前   
			<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
		End Structure

		''' <summary>
		''' Wraps one fixed 260-character buffer so the external routine can write a path into it by
		''' reference.
		''' </summary>
		Private Structure SPFOLDERNAME
			<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szFolderName As String
		End Structure

		Private Declare Function GetDesktopWindow Lib "user32" () As Integer
		''' <summary>
		''' Allocates an item ID list for a special folder into ppidl; the caller owns it, and each
		''' getter frees it with CoTaskMemFree.
		''' </summary>
		Private Declare Function SHGetSpecialFolderLocation Lib "shell32.dll" (ByVal hwndOwner As Integer, _
		  ByVal nFolder As Integer, ByRef ppidl As IntPtr) As Integer
		Private Declare Function CoTaskMemFree Lib "ole32.dll" (ByVal pv As IntPtr) As Integer
		Private Declare Function GetShellFolderPath Lib "NSDFFG.dll" Alias "GetShellFolderPath" _
		  (ByVal lFolder As Integer, ByRef sFolder As SPFOLDERNAME) As Integer

		''' <summary>
		''' Values follow the shell CSIDL numbering with implicit increments: MYDOCUMENTS is 12 and
		''' MYVIDEO 14, DESKTOPDIRECTORY restarts at 16 so DRIVES is 17, HISTORY reaches 34, and
		''' WINDOWS restarts at 36 so PROFILE is 40; 15 and 35 have no member.
		''' </summary>
		Friend Enum CSIDL As Integer
			DESKTOP = 0
			INTERNET
			PROGRAMS
			CONTROLS
			PRINTERS
			PERSONAL
			FAVORITES
			STARTUP
			RECENT
			SENDTO
			BITBUCKET
			STARTMENU
			MYDOCUMENTS
			MYMUSIC			  'My Music
			MYVIDEO			  'My Video
			DESKTOPDIRECTORY = &H10
			DRIVES
			NETWORK
			NETHOOD
			FONTS
			TEMPLATES
			COMMON_STARTMENU
			COMMON_PROGRAMS
			COMMON_STARTUP
			COMMON_DESKTOPDIRECTORY
			APPDATA
			PRINTHOOD
			LOCAL_APPDATA
			ALTSTARTUP
			COMMON_ALTSTARTUP
			COMMON_FAVORITES
			INTERNET_CACHE
			COOKIES
			HISTORY
			WINDOWS = 36
			SYSTEM
			PROGRAM_FILES
			MYPICTURES 'My Pictures
			PROFILE
			ADMINTOOLS = 48
			CONNECTIONS = 49

		End Enum

		''' <summary>アイコンの解放</summary>
		Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
			' Only the managed wrapper is disposed; because of FromHandle the native icon in
			' MyhIcon is not destroyed here and that field keeps its value.
			If myIcon Is Nothing = False Then
				myIcon.Dispose()
				myIcon = Nothing
			End If
			myDisplayName = Nothing
			myTypeName = Nothing
		End Sub
		''' <summary>ハンドル アイコンの描画に使用する</summary>
		Friend ReadOnly Property GethIcon As IntPtr
			Get
				Return MyhIcon
			End Get
		End Property
		''' <summary>ファイル・フォルダのアイコン取得</summary>
		Friend Property GetIcon(ByVal StrVal_FullPath As String, Optional ByVal IntVal_GetIconInfo As Integer = 0) As System.Drawing.Icon
			Get
				Dim blnVal_Result As Boolean = False
				Try
					Dim blnVal_Exist As Boolean = False
					'ファイルの存在を確認 
					blnVal_Result = False
					blnVal_Exist = False
					' Checking both File and Directory lets folders through; a path that is
					' neither skips the shell call and returns the cached myIcon from the previous
					' call, which is Nothing on a fresh instance.
					If System.IO.File.Exists(StrVal_FullPath) = True Then
						blnVal_Exist = True
					ElseIf System.IO.Directory.Exists(StrVal_FullPath) = True Then
						blnVal_Exist = True
					End If
					If blnVal_Exist = True Then
						Dim shfinfo As New SHFILEINFO
						' The small icon and type name are always requested and caller bits are
						' added; SHGFI_LARGEICON is zero, so a caller cannot switch this getter to
						' large icons.
						Dim flags As Integer = SHGFI_SMALLICON Or SHGFI_ICON Or SHGFI_TYPENAME Or IntVal_GetIconInfo
						If SHGetFileInfo(StrVal_FullPath, 0, shfinfo, Marshal.SizeOf(shfinfo), flags).Equals(IntPtr.Zero) = False Then
							' The old icon is disposed only after the shell call succeeds, so a
							' failed lookup leaves the previous icon and names in place.
							If myIcon Is Nothing = False Then
								myIcon.Dispose()
								myIcon = Nothing
							End If
							'ここまで 
							myDisplayName = shfinfo.szDisplayName
							myTypeName = shfinfo.szTypeName
							' A zero hIcon after a successful call triggers one retry with only
							' the icon flags, dropping the type name and caller bits.
							If shfinfo.hIcon <> IntPtr.Zero Then
								myIcon = System.Drawing.Icon.FromHandle(shfinfo.hIcon)
								MyhIcon = shfinfo.hIcon
							Else
								'失敗・プログラムから使われているファイルの場合アイコンが取得できないことがある（再度取得を試みる・※root権限なら可能） 
								Dim shfinfo1 As New SHFILEINFO
								Dim flags1 As Integer = SHGFI_SMALLICON Or SHGFI_ICON
								If SHGetFileInfo(StrVal_FullPath, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags1).Equals(IntPtr.Zero) = False Then
									If shfinfo1.hIcon <> IntPtr.Zero Then
										myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
										MyhIcon = shfinfo1.hIcon
									Else
										'アイコンの取得が失敗・ハンドルは 同じ 
									End If
								Else
									'情報が取得できない（再度取得を試みる 失敗
								End If
							End If
						Else
							'情報が取得できない（失敗） 
						End If
					Else
						'ファイルは 無い 
					End If
					' If the retry also fails, this returns Nothing, since the old icon was
					' already disposed and cleared above.
					Return myIcon
				Catch Exp As Exception
					' Any managed exception, such as from Icon.FromHandle, returns Nothing while
					' the fields keep whatever was set before the throw.
					Return Nothing
				End Try
			End Get
			Set(ByVal value As System.Drawing.Icon)
			End Set
		End Property
		''' <summary>ファイル・フォルダの小さいアイコン取得</summary>
		Friend Property GetSmallIcon(ByVal StrVal_FullPath As String, Optional ByVal IntVal_GetIconInfo As Integer = 0) As System.Drawing.Icon
			Get
				Dim blnVal_Result As Boolean = False
				Try
					Dim blnVal_Exist As Boolean = False
					'ファイルの存在を確認 
					blnVal_Result = False
					blnVal_Exist = False
					If System.IO.File.Exists(StrVal_FullPath) = True Then
						blnVal_Exist = True
					ElseIf System.IO.Directory.Exists(StrVal_FullPath) = True Then
						blnVal_Exist = True
					End If
					If blnVal_Exist = True Then
						Dim shfinfo As New SHFILEINFO
						' Same flow as GetIcon but without SHGFI_TYPENAME, and it never updates
						' myDisplayName or myTypeName, so those still describe an earlier lookup.
						Dim flags As Integer = SHGFI_SMALLICON Or SHGFI_ICON Or IntVal_GetIconInfo
						If SHGetFileInfo(StrVal_FullPath, 0, shfinfo, Marshal.SizeOf(shfinfo), flags).Equals(IntPtr.Zero) = False Then
							If myIcon Is Nothing = False Then
								myIcon.Dispose()
								myIcon = Nothing
							End If
							'ここまで 
							If shfinfo.hIcon <> IntPtr.Zero Then
								myIcon = System.Drawing.Icon.FromHandle(shfinfo.hIcon)
								MyhIcon = shfinfo.hIcon
							Else
								'失敗・プログラムから使われているファイルの場合アイコンが取得できないことがある（再度取得を試みる・※root権限なら可能） 
								Dim shfinfo1 As New SHFILEINFO
								Dim flags1 As Integer = SHGFI_SMALLICON Or SHGFI_ICON
								If SHGetFileInfo(StrVal_FullPath, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags1).Equals(IntPtr.Zero) = False Then
									If shfinfo1.hIcon <> IntPtr.Zero Then
										myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
										MyhIcon = shfinfo1.hIcon
									Else
										'アイコンの取得が失敗・ハンドルは 同じ 
									End If
								Else
									'情報が取得できない（再度取得を試みる 失敗
								End If
							End If
						Else
							'情報が取得できない（失敗） 
						End If
					Else
						'ファイルは 無い 
					End If
					Return myIcon
				Catch Exp As Exception
					Return Nothing
				End Try
			End Get
			Set(ByVal value As System.Drawing.Icon)
			End Set
		End Property
		''' <summary>特殊フォルダの情報を取得</summary>
		Friend Property GetSpecialFolderInfo(ByVal CSIDLVal_SpecialFolderNo As CSIDL, Optional ByVal IntVal_GetIconInfo As Integer = 0) As String
			Get
				Try
					Dim StrVal_Buff As String = ""
					Dim shfinfo1 As New SHFILEINFO
					Dim lpItemIDList As New IntPtr
					SHGetSpecialFolderLocation(GetDesktopWindow(), CSIDLVal_SpecialFolderNo, lpItemIDList)
					Try
						' SHGFI_ICON is not included, so an icon is made only if the caller adds
						' it; the display name is written only when the caller adds
						' SHGFI_DISPLAYNAME, otherwise the returned name is empty.
						Dim flags As Integer = SHGFI_PIDL Or SHGFI_TYPENAME Or IntVal_GetIconInfo
						If SHGetFileInfoIntPath(lpItemIDList, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags).Equals(IntPtr.Zero) = False Then
							If myIcon Is Nothing = False Then
								myIcon.Dispose()
								myIcon = Nothing
							End If
							' Unlike the other getters, the name goes only into the return value;
							' myDisplayName and myTypeName stay unchanged.
							StrVal_Buff = shfinfo1.szDisplayName
							If shfinfo1.hIcon <> IntPtr.Zero Then
								myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
								MyhIcon = shfinfo1.hIcon
							End If
						End If
					Catch
					Finally
						' Finally frees the item ID list even if the shell call or marshaling
						' throws, since the shell allocated it for this caller.
						CoTaskMemFree(lpItemIDList)
					End Try
					lpItemIDList = Nothing
					Return StrVal_Buff
				Catch
					Return ""
				End Try
			End Get
			Set(ByVal value As String)
			End Set
		End Property
		''' <summary>特殊フォルダのアイコンを取得</summary>
		Friend Property GetSpecialFolderIcon(ByVal CSIDLVal_SpecialFolderNo As CSIDL, Optional ByVal IntVal_GetIconInfo As Integer = 0) As System.Drawing.Icon
			Get
				Try
					Dim shfinfo1 As New SHFILEINFO
					Dim lpItemIDList As New IntPtr
					SHGetSpecialFolderLocation(GetDesktopWindow(), CSIDLVal_SpecialFolderNo, lpItemIDList)
					Try
						' Small icon plus type name for the special folder; unlike
						' GetSpecialFolderInfo, this stores the display and type names in the
						' shared fields.
						Dim flags As Integer = SHGFI_PIDL Or SHGFI_SMALLICON Or SHGFI_ICON Or SHGFI_TYPENAME Or IntVal_GetIconInfo
						If SHGetFileInfoIntPath(lpItemIDList, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags).Equals(IntPtr.Zero) = False Then
							If myIcon Is Nothing = False Then
								myIcon.Dispose()
								myIcon = Nothing
							End If
							'ここまで 
							myDisplayName = shfinfo1.szDisplayName
							myTypeName = shfinfo1.szTypeName
							If shfinfo1.hIcon <> IntPtr.Zero Then
								myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
								MyhIcon = shfinfo1.hIcon
							Else
								'失敗・プログラムから使われているファイルの場合アイコンが取得できないことがある（再度取得を試みる・※root権限なら可能） 
								Dim shfinfo2 As New SHFILEINFO
								Dim flags1 As Integer = SHGFI_SMALLICON Or SHGFI_ICON
								' The retry keeps SHGFI_PIDL because lpItemIDList is an item ID
								' list, not a path string.
								Dim Rtn As IntPtr = SHGetFileInfoIntPath(lpItemIDList, 0, shfinfo2, Marshal.SizeOf(shfinfo2), flags1 Or SHGFI_PIDL)
								If Rtn.Equals(IntPtr.Zero) = False Then
									If shfinfo2.hIcon <> IntPtr.Zero Then
										myIcon = System.Drawing.Icon.FromHandle(shfinfo2.hIcon)
										MyhIcon = shfinfo2.hIcon
									Else
										'アイコンの取得が失敗・ハンドルは 同じ 
									End If
								Else
									'情報が取得できない（再度取得を試みる 失敗
								End If
							End If
						Else
							'情報が取得できない（失敗） 
						End If
					Catch
					Finally
						CoTaskMemFree(lpItemIDList)
					End Try
					lpItemIDList = Nothing
					Return myIcon
				Catch
					Return Nothing
				End Try
			End Get
			Set(ByVal value As System.Drawing.Icon)
			End Set
		End Property
		''' <summary>特殊フォルダの大きいアイコンを取得</summary>
		Friend Property GetSpecialFolderLargeIcon(ByVal CSIDLVal_SpecialFolderNo As CSIDL, Optional ByVal IntVal_GetIconInfo As Integer = 0) As System.Drawing.Icon
			Get
				Try
					Dim shfinfo As New SHFILEINFO
					Dim lpItemIDList As New IntPtr
					SHGetSpecialFolderLocation(GetDesktopWindow(), CSIDLVal_SpecialFolderNo, lpItemIDList)
					Try
						' SHGFI_LARGEICON is zero, so large here means only that SHGFI_SMALLICON
						' is absent; caller bits that include SHGFI_SMALLICON turn the result
						' small.
						Dim flags As Integer = SHGFI_PIDL Or SHGFI_ICON Or SHGFI_LARGEICON Or SHGFI_TYPENAME Or IntVal_GetIconInfo
						If SHGetFileInfoIntPath(lpItemIDList, 0, shfinfo, Marshal.SizeOf(shfinfo), flags).Equals(IntPtr.Zero) = False Then
							If myIcon Is Nothing = False Then
								myIcon.Dispose()
								myIcon = Nothing
							End If
							myDisplayName = shfinfo.szDisplayName
							myTypeName = shfinfo.szTypeName
							'ここまで 
							If shfinfo.hIcon <> IntPtr.Zero Then
								myIcon = System.Drawing.Icon.FromHandle(shfinfo.hIcon)
								MyhIcon = shfinfo.hIcon
							Else
								'失敗・プログラムから使われているファイルの場合アイコンが取得できないことがある（再度取得を試みる・※root権限なら可能） 
								Dim shfinfo1 As New SHFILEINFO
								' The retry asks for the small icon, so the fallback result is
								' small even on this large-icon path.
								Dim flags1 As Integer = SHGFI_SMALLICON Or SHGFI_ICON
								Dim Rtn As IntPtr = SHGetFileInfoIntPath(lpItemIDList, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags1 Or SHGFI_PIDL)
								If Rtn.Equals(IntPtr.Zero) = False Then
									If shfinfo1.hIcon <> IntPtr.Zero Then
										myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
										MyhIcon = shfinfo1.hIcon
									Else
										'アイコンの取得が失敗・ハンドルは 同じ 
									End If
								Else
									'情報が取得できない（再度取得を試みる 失敗
								End If
							End If
						Else
							'情報が取得できない（失敗） 
						End If
					Catch
					Finally
						CoTaskMemFree(lpItemIDList)
					End Try
					lpItemIDList = Nothing
					Return myIcon
				Catch
					' On exception the cached icon is disposed before Nothing is returned.
					If myIcon Is Nothing = False Then myIcon.Dispose()
					Return Nothing
				End Try
			End Get
			Set(ByVal value As System.Drawing.Icon)
			End Set
		End Property
		''' <summary>ドライブ・ボリュームのアイコンを取得</summary>
		Friend Property GetDriveIcon(ByVal StrVal_FullPath As String, Optional ByVal IntVal_GetIconInfo As Integer = 0) As System.Drawing.Icon
			Get
				Try
					Dim shfinfo As New SHFILEINFO
					' There is no existence check, so any string, including a drive root such as
					' "C:\", goes straight to SHGetFileInfo; otherwise the flow matches GetIcon.
					Dim flags As Integer = SHGFI_SMALLICON Or SHGFI_ICON Or SHGFI_TYPENAME Or IntVal_GetIconInfo
					If SHGetFileInfo(StrVal_FullPath, 0, shfinfo, Marshal.SizeOf(shfinfo), flags).Equals(IntPtr.Zero) = False Then
						If myIcon Is Nothing = False Then
							myIcon.Dispose()
							myIcon = Nothing
						End If
						myDisplayName = shfinfo.szDisplayName
						myTypeName = shfinfo.szTypeName
						'ここまで 
						If shfinfo.hIcon <> IntPtr.Zero Then
							myIcon = System.Drawing.Icon.FromHandle(shfinfo.hIcon)
							MyhIcon = shfinfo.hIcon
						Else
							'失敗・プログラムから使われているファイルの場合アイコンが取得できないことがある（再度取得を試みる・※root権限なら可能） 
							Dim shfinfo1 As New SHFILEINFO
							Dim flags1 As Integer = SHGFI_SMALLICON Or SHGFI_ICON
							If SHGetFileInfo(StrVal_FullPath, 0, shfinfo1, Marshal.SizeOf(shfinfo1), flags1).Equals(IntPtr.Zero) = False Then
								If shfinfo1.hIcon <> IntPtr.Zero Then
									myIcon = System.Drawing.Icon.FromHandle(shfinfo1.hIcon)
									MyhIcon = shfinfo1.hIcon
								Else
									'アイコンの取得が失敗・ハンドルは 同じ 
								End If
							Else
								'情報が取得できない（再度取得を試みる 失敗
							End If
						End If
					Else
						'情報が取得できない（失敗） 
					End If
					Return myIcon
				Catch
					Return Nothing
				End Try
			End Get
			Set(ByVal value As System.Drawing.Icon)
			End Set
		End Property
		''' <summary>ファイル・フォルダの表示される名前 or レジストリに登録されている名前を取得</summary>
		Friend Property GetDisplayName() As String
			Get
				' Returns the name stored by the last lookup that saved names; szDisplayName is
				' filled only when SHGFI_DISPLAYNAME was among that lookup's flags.
				Return myDisplayName
			End Get
			Set(ByVal value As String)
			End Set
		End Property
		''' <summary>アイコンの種類名を返します。そこにアイコンがないと名前が取得できない</summary>
		Friend Property GetTypeName() As String
			Get
				' Set by the lookups that request SHGFI_TYPENAME and store it: GetIcon,
				' GetSpecialFolderIcon, GetSpecialFolderLargeIcon, GetDriveIcon and GetIconInfo.
				Return myTypeName
			End Get
			Set(ByVal value As String)
			End Set
		End Property
		'''    <summary>
		'''       DestroyIcon アイコンのリソースを解放します
		'''    </summary>
		'''    <param name="hIcon">
		'''       解放するアイコンのハンドル
		'''    </param>
		'''    <remarks>
		'''       Windows 98/ME, Windows 2000 以降のみ
		'''    </remarks>
		Friend Sub NSDDestroyIcon(ByVal hIcon As IntPtr)
			Try
				' A zero handle is skipped; pass GethIcon once done with the Icon from a getter,
				' since disposing that Icon does not destroy the handle.
				If hIcon <> IntPtr.Zero Then
					DestroyIcon(hIcon)
				End If
			Catch Exp As Exception
			End Try
		End Sub
		''' <summary>ファイル・フォルダアイコン情報 取得</summary>
		Friend Sub GetIconInfo(ByVal StrVal_FullPath As String, Optional ByVal IntVal_GetIconInfo As Integer = 0)
			Try
				Dim blnVal_Exist As Boolean = False
				'ファイルの存在を確認 
				blnVal_Exist = False
				If System.IO.File.Exists(StrVal_FullPath) = True Then
					blnVal_Exist = True
				ElseIf System.IO.Directory.Exists(StrVal_FullPath) = True Then
					blnVal_Exist = True
				End If
				If blnVal_Exist = True Then
					Dim shfinfo As New SHFILEINFO
					' Requests only the type name plus caller bits and no icon, so myIcon and
					' MyhIcon are left untouched.
					Dim flags As Integer = SHGFI_TYPENAME Or IntVal_GetIconInfo
					If SHGetFileInfo(StrVal_FullPath, 0, shfinfo, Marshal.SizeOf(shfinfo), flags).Equals(IntPtr.Zero) = False Then
						myDisplayName = shfinfo.szDisplayName
						myTypeName = shfinfo.szTypeName
					End If
				End If
			Catch Exp As Exception
			End Try
		End Sub
		''' <summary>特殊フォルダのパスを取得</summary>
		Friend Function GetSpecialFolderPath(ByVal CSIDLVal_SpecialFolderNo As CSIDL) As String
			' If the call throws, for example when the DLL cannot be loaded, this 260-character
			' string of NUL characters is returned instead of an empty string.
			Dim pszPath As String = New String(Chr(0), MAX_PATH)
			Try
				Dim ShFolderName As SPFOLDERNAME
				' Pre-filled with spaces so the marshaled buffer is full length; the result is
				' returned as the routine leaves it, without trimming.
				ShFolderName.szFolderName = Space$(MAX_PATH)
				GetShellFolderPath(CSIDLVal_SpecialFolderNo, ShFolderName)
				pszPath = ShFolderName.szFolderName
			Catch Exp As Exception
			End Try
			Return pszPath
		End Function
	End Class

	''' <summary>
	''' Wraps .lnk files through late-bound Wscript.Shell COM calls; File loads an existing link,
	''' and Name and FullPath read from that loaded link.
	''' </summary>
	Friend Class ShortCut
		Implements IDisposable

		Private Str_File As String
		Private ObjCls_Shell As Object = Nothing
		Private ObjCls_ShortCut As Object = Nothing
		Private ObjCls_Link As Object = Nothing
		Friend Sub New()
		End Sub
		Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
			' Only clears the references; the COM objects are released when the runtime collects
			' them.
			ObjCls_Shell = Nothing
			ObjCls_Link = Nothing
			ObjCls_ShortCut = Nothing
		End Sub
		''' <summary>ショートカットの作成 対象・説明文</summary>
		Friend Property Create(Optional ByVal StrVal_TargetPath As String = "", Optional ByVal StrVal_Description As String = "") As String
			Get
				' Returns Str_File, which only the File setter assigns.
				Return Str_File
			End Get
			Set(ByVal Value As String)
				'ショートカットが作成できる状態 
				ObjCls_Shell = CreateObject("Wscript.Shell")
				' The assigned value is the .lnk path to write, e.g. Create("C:\Tools\app.exe",
				' "App") = "D:\Menu\App.lnk"; CreateShortcut builds the link in memory, and
				' nothing reaches disk until save runs after the description and target are set.
				ObjCls_ShortCut = ObjCls_Shell.createShortcut(Value)
				'説明文を指定 
				ObjCls_ShortCut.Description = StrVal_Description
				'対象を指定 
				ObjCls_ShortCut.TargetPath = StrVal_TargetPath
				'更新を適用 
				ObjCls_ShortCut.save()
			End Set
		End Property
		''' <summary>ショートカットファイル</summary>
		Friend Property File() As String
			Get
				Return Str_File
			End Get
			Set(ByVal value As String)
				Str_File = value
				' A missing file clears Str_File to "" and leaves ObjCls_Link as it was.
				If System.IO.File.Exists(Str_File) = True Then
					'ショートカットファイルの読込 
					ObjCls_Shell = CreateObject("Wscript.Shell")
					' CreateShortcut on an existing path loads its stored properties, so
					' TargetPath can be read without saving.
					ObjCls_Link = ObjCls_Shell.CreateShortcut(Str_File)
				Else
					Str_File = ""
				End If
			End Set
		End Property
		''' <summary>ショートカットの名前</summary>
		Friend Function Name() As String
			Name = ""
			Try
				' Example: File set to "D:\Menu\App.lnk" gives "App"; before a link is loaded the
				' result is "".
				If ObjCls_Link Is Nothing = False Then Name = System.IO.Path.GetFileNameWithoutExtension(Str_File)
			Catch exp As Exception
			End Try
		End Function
		''' <summary>ショートカットが指定するパス </summary>
		Friend Function FullPath() As String
			FullPath = ""
			Try
				' TargetPath is read late-bound; any COM error is swallowed and "" is returned.
				If ObjCls_Link Is Nothing = False Then FullPath = ObjCls_Link.TargetPath
			Catch exp As Exception
			End Try
			Return FullPath
		End Function
	End Class
End Class
