' Declares the main window of a Windows Forms program and everything it holds. That includes its
' controls, its display colors and labels, and fixed-size tables of names and SD/HD numbers
' indexed by category and entry. Shared Main starts the program by running a new instance on the
' message loop. Field initializers size every table from the max fields before the constructor
' runs InitializeComponent. Dispose releases the designer component container before the base form
' cleans up.
Imports System.IO
Imports System.Convert
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses; each field
    ''' stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TitleLab As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItemF3 As System.Windows.Forms.MenuItem
    Friend WithEvents VarLab As System.Windows.Forms.Label
    Friend WithEvents ChNamBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChVar As System.Windows.Forms.Label
    Friend WithEvents ChNam As System.Windows.Forms.Label
    Friend WithEvents ChVarBox As System.Windows.Forms.ListBox
    Friend WithEvents gvarLab As System.Windows.Forms.Label
    Friend WithEvents HDnum As System.Windows.Forms.Label
    Friend WithEvents FavLab As System.Windows.Forms.Label
    Friend WithEvents AddBton As System.Windows.Forms.Button
    Friend WithEvents FavBox As System.Windows.Forms.ListBox
    Friend WithEvents Logobox As System.Windows.Forms.PictureBox
    Friend WithEvents ChLupLab As System.Windows.Forms.Label
    Friend WithEvents idLab As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItemF3_1 As System.Windows.Forms.MenuItem
    Friend WithEvents NumLab As System.Windows.Forms.Label
    Friend WithEvents SDlab As System.Windows.Forms.Label
    Friend WithEvents gmultLab As System.Windows.Forms.Label
    Friend WithEvents CatNam As System.Windows.Forms.Label
    Friend WithEvents HDlab As System.Windows.Forms.Label
    Friend WithEvents CatBox As System.Windows.Forms.ListBox
    Friend WithEvents srchbox As System.Windows.Forms.TextBox
    Friend WithEvents SDnum As System.Windows.Forms.Label
    Friend WithEvents CatLab As System.Windows.Forms.Label
    Friend WithEvents MenuItemH3 As System.Windows.Forms.MenuItem
    Friend WithEvents srchLab As System.Windows.Forms.Label
    Friend WithEvents NshoLab As System.Windows.Forms.Label
    Friend WithEvents MenuItemH2 As System.Windows.Forms.MenuItem
    Friend WithEvents NchLab As System.Windows.Forms.Label
    Friend WithEvents srchListBox As System.Windows.Forms.ListBox
    Friend WithEvents MenuItemH1 As System.Windows.Forms.MenuItem
    Friend WithEvents ShverLab As System.Windows.Forms.Label
    Friend WithEvents MenuItemH As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemD As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemD1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemD2 As System.Windows.Forms.MenuItem
    Friend WithEvents versionLabel As System.Windows.Forms.Label
    Friend WithEvents DverLab As System.Windows.Forms.Label
    Friend WithEvents RadioShow As System.Windows.Forms.RadioButton
    Friend WithEvents MenuItemF2 As System.Windows.Forms.MenuItem
    Friend WithEvents RadioChan As System.Windows.Forms.RadioButton
    Friend WithEvents copyrt As System.Windows.Forms.Label
    Friend WithEvents FamLogo As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItemF1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemF4 As System.Windows.Forms.MenuItem
    Friend WithEvents NomLab As System.Windows.Forms.Label
    Friend WithEvents SavBtn As System.Windows.Forms.Button
    Friend WithEvents MenuItemF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemF3_2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemF1_2 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DemoLab As System.Windows.Forms.Label
    Friend WithEvents ChgBtn As System.Windows.Forms.Button
    Friend WithEvents MenuItemF1_1 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents RestBtn As System.Windows.Forms.Button
    Friend WithEvents ChSDbox As System.Windows.Forms.TextBox
    Friend WithEvents IntroBox As System.Windows.Forms.PictureBox
    Friend WithEvents ChHDbox As System.Windows.Forms.TextBox
    Friend WithEvents DateLab As System.Windows.Forms.Label
    Friend WithEvents NamLab As System.Windows.Forms.Label

    Public Version As String = "Version 1.2.0.1"
    Private DataVer As String
    ''' <summary>
    ''' These three flags start as demo on, REL on and debug off, and nothing shown here changes
    ''' them.
    ''' </summary>
    Private DEMO As Boolean = True
    Private REL As Boolean = True
    Private DEBUG As Boolean = False
    ''' <summary>
    ''' Byte holds 0 to 255, so any arithmetic that leaves that range throws OverflowException.
    ''' </summary>
    Private i, j, k, l, m, n, ix, num, len As Byte
    ''' <summary>
    ''' Short holds -32768 to 32767.
    ''' </summary>
    Private max, u, v, w, x, y, z As Short
    Private xx, yy, zz As Single
    Private wstr, xstr, ystr, zstr, xxstr, alertst As String
    Private vobj, wobj, xobj, yobj, zobj As Object
    Private err1 As Boolean = False
    Private err2 As Boolean = False
    Private cond1, cond2, cc, ccx As Boolean
    Private ccisn As Boolean = False
    Private pos, neg, pos2, neg2, tf As Boolean
    Private sign As Short
    Private tun1 As Single
    Private edit As Boolean = False
    Private delet As Boolean = False
    Private srchtxt, printstr As String
    Private Ptyp As Byte
    ''' <summary>
    ''' An upper bound of 99 gives 100 elements, indices 0 to 99.
    ''' </summary>
    Private xar(99) As Byte
    ''' <summary>
    ''' Ten captions at indices 0 to 9.
    ''' </summary>
    Private butxt() As String = {"not done", "done", "SAVE", "ADD", "DELETE", "EDIT", "ENTER", "Change", "Restore All", "Last"}
    Private lastSw As Boolean = False
    ''' <summary>
    ''' Public, so code outside the form can read these ten colors by index 0 to 9.
    ''' </summary>
    Public syscolor() As Color = {Color.White, Color.DarkGreen, Color.LimeGreen, Color.LightGreen, Color.LightGoldenrodYellow, Color.MistyRose, Color.Salmon, Color.Red, Color.DarkRed, Color.Black}
    Private xcolor, ycolor, boxcolor, boxcolorY, boxcolorO As Color
    Private colors() As Color = {Color.White, Color.Blue, Color.Red, Color.Magenta, Color.DarkGoldenrod, Color.Green, Color.LimeGreen, Color.Orange, Color.Lavender}
    Private colors4G() As Color = {Color.Black, Color.Yellow, Color.White, Color.Magenta, Color.DarkGoldenrod, Color.Green, Color.LimeGreen, Color.Orange, Color.Lavender}
    Private BWcolors() As Color = {Color.White, Color.Black, Color.DarkSlateGray, Color.Gray, Color.SlateGray, Color.LightGray, Color.WhiteSmoke}
    ''' <summary>
    ''' Index 0 is empty, so day numbers 1 to 7 map straight to Mon to Sun. For example, day7 starts
    ''' at 1, which reads "Mon".
    ''' </summary>
    Private dow() As String = {"", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}
    ''' <summary>
    ''' Zero-based, so index 0 is Jan and index 11 is Dec.
    ''' </summary>
    Private Mons() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
    ''' <summary>
    ''' Index 0 is empty and the ten names sit at 1 to 10.
    ''' </summary>
    Private Hnam() As String = {"", "NYrs", "MLK Day", "Pres' Day", "Easter", "Mem Day", "4th of July", "Labor Day", "Thxgiving", "Xmas", "NY Eve"}
    Private Qtr, mnth, wk, day31, Hday, Hdate, b4aft As Byte
    Private day7 As Byte = 1
    Private yr, mondy, yday As Short
    Private PEyr As Boolean
    Private datestr As String
    ''' <summary>
    ''' Eleven values at indices 0 to 10 that never decrease, and the last two are equal at 4.6.
    ''' </summary>
    Private dimshar() As Single = {0.0F, 1.0F, 1.8F, 2.5F, 3.1F, 3.6F, 4.0F, 4.3F, 4.5F, 4.6F, 4.6F}
    Private spac1() As Char = {" "c, "-"c, "/"c}
    Private spac3 As String = " & "
    Private spac4 As String = " vs "
    ''' <summary>
    ''' Both elements are the same space character.
    ''' </summary>
    Private spac7() As Char = {" "c, " "c}
    Private OpenFileDialog As System.Windows.Forms.FileDialog
    Private streamxx As System.IO.StreamReader
    ''' <summary>
    ''' The path ends in a backslash, so a file name appended to it lands inside that folder.
    ''' </summary>
    Private file_root As String = "C:\Users\Elsavex\Documents\Elsavex's files\BranoBex Software\Chan88\"
    Private Loadfile As String = "chan88"
    Private Loadfilex0, LoadfilexM, LoadfilexU, LoadfilexS As String
    Private filehead As String = "TELRENEX File/Channel 88"
    Private filext As String = ".telrenex"
    Private LoadErr0, LoadErrM, LoadErrU, LoadErrS, SavErrU As Boolean
    Private MainID, Fid, SPid, SPlab As String
    ''' <summary>
    ''' Fifteen names at indices 0 to 14 match catmax, and catcolors and catcolors2 also hold
    ''' fifteen entries each. So one category index picks a name and both of its colors.
    ''' </summary>
    Private catnames() As String = {"Arts + Entertain", "Family/Kids", "Local", "Movies-Free", "Movies-Premium", "Music", "Network", "News", "Info/Edu", "Pop + Culture", "Shopping", "Sports", "Women/Home", "Misc/Religious", "Spanish/Foreign"}
    Private catcolors() As Color = {Color.Magenta, Color.Turquoise, Color.SlateGray, Color.DarkOrange, Color.Red, Color.DarkOrchid, Color.DarkGoldenrod, Color.Goldenrod, Color.Yellow, Color.Fuchsia, Color.ForestGreen, Color.Blue, Color.SaddleBrown, Color.Black, Color.Yellow}
    Private catcolors2() As Color = {Color.LavenderBlush, Color.PaleTurquoise, Color.LightGray, Color.PapayaWhip, Color.Pink, Color.Plum, Color.LightGoldenrodYellow, Color.LemonChiffon, Color.LightYellow, Color.Pink, Color.LightGreen, Color.LightSkyBlue, Color.Wheat, Color.LightGray, Color.LightYellow}
    ''' <summary>
    ''' Each max is an inclusive upper bound, so a table holds max + 1 entries; for example, fmax 25
    ''' gives 26 favorites. shmax is a Short because 799 does not fit in a Byte.
    ''' </summary>
    Private catmax As Byte = 14
    Private gmax As Byte = 39
    Private vnumax As Byte = 33
    Private vmax As Byte = 31
    Private fmax As Byte = 25
    Private pmax As Byte = 99
    Private stmax As Byte = 59
    Private shmax As Short = 799
    ''' <summary>
    ''' Sized by catmax (14) and gmax (39). VB upper bounds are inclusive, so this holds 15
    ''' categories of 40 channels each, with indices running 0 to 14 and 0 to 39. The max fields
    ''' must stay above the arrays they size, since fields are set in the order written.
    ''' </summary>
    Private genam(catmax, gmax) As String
    ''' <summary>
    ''' With vnumax at 33 in both dimensions, this is a 34 by 34 table.
    ''' </summary>
    Private varnam(vnumax, vnumax) As String
    Private favnam(fmax) As String
    Private srchnam(stmax) As String
    Private shonam(shmax) As String
    ''' <summary>
    ''' shosta is sized by shmax with 800 entries, while shostx is sized by stmax with 60.
    ''' </summary>
    Private shosta(shmax) As String
    Private shostx(stmax) As String
    Private srcatx(stmax) As Byte
    Private srgenx(stmax) As Byte
    Private srvarx(stmax) As Byte
    Private srlen As Byte
    ''' <summary>
    ''' Same shape as genam, so chex(c, g) holds one Byte per category and channel slot.
    ''' </summary>
    Private chex(catmax, gmax) As Byte
    Private plen As Byte
    ''' <summary>
    ''' Holds 60 rows of 3 Bytes each.
    ''' </summary>
    Private shoix(stmax, 2) As Byte
    Private genlen(catmax) As Byte
    Private varlen(vnumax) As Byte
    Private gvlen, shlen As Short
    ''' <summary>
    ''' Holds 26 rows of 4 Bytes each.
    ''' </summary>
    Private fav(fmax, 3) As Byte
    Private favlen, cgv, addel, chent As Byte
    ''' <summary>
    ''' genumSD and genumHD share genam's shape, so one (category, slot) pair indexes a name and
    ''' both numbers.
    ''' </summary>
    Private genumSD(catmax, gmax) As Short
    Private genumHD(catmax, gmax) As Short
    ''' <summary>
    ''' Holds 34 rows of 32 Short values, for indices 0 to 33 and 0 to 31.
    ''' </summary>
    Private varnumSD(vnumax, vmax) As Short
    Private varnumHD(vnumax, vmax) As Short
    ''' <summary>
    ''' Holds 100 rows of 5 Short values.
    ''' </summary>
    Private pnum(pmax, 4) As Short
    Private ShowVer As String
    Private catx, catnum, genum, vnum1, vnum2, shxlen As Byte
    Private fnum As Short
    Private Var, radchan As Boolean
    Private ChSD, ChHD As String
    Private IDef As String = "FiOS"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private memoryImage As Bitmap

    ''' <summary>
    ''' Win32 BitBlt copies a width by height block of pixels from the source device context to the
    ''' destination. dwRop selects how the source and destination pixels are combined.
    ''' </summary>
    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the file
    ''' dialogs and the clipboard. Application.Run blocks until this form closes.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' VB runs the field initializers right after MyBase.New(), so every array above already exists
    ''' when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer, and then managed objects must
        ' not be touched. components can still be Nothing if the designer never created the
        ' container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always disposed, even when there was no container to release.
        MyBase.Dispose(disposing)
    End Sub

End Class
