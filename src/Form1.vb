' Holds the state shared by the rest of the Form1 partial class: run flags, show/hide flags,
' settings kept as strings, two data tables, fixed-size arrays and a large byte table, plus a
' constructor that builds the form's controls. Most numeric settings, such as intervals, counts
' and area coordinates, are stored as strings, so any code using them for arithmetic must convert
' them first. VB runs all of these field initialisers before the constructor body, so every field
' already has its default when InitializeComponent runs.
Imports System.Media
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Exact_Match As Boolean = False
    ''' <summary>
    ''' One Random is kept for the whole form, so repeated draws continue a single sequence instead
    ''' of reseeding each time.
    ''' </summary>
    Dim Rand As New Random
    Dim sw_Serial As New Stopwatch
	Public CPRO1 As Boolean = False
	Private APPCorrect1 As String = ""

    ''' <summary>
    ''' Both tables start with no columns, so columns must be defined before any row is added.
    ''' </summary>
    Private ActionTable As New DataTable
    Private ScheduleTable As New DataTable

    Private Schedule_Status As Boolean = False


    Private Form1loading As Boolean = True
    Public SoftwareAgreement As Boolean = False

    ''' <summary>
    ''' VB array bounds are inclusive, so this is 3 by 1, with indexes 0 to 2 and 0 to 0. ReDim
    ''' Preserve can only grow the last dimension, so the second index is the one that can be
    ''' extended.
    ''' </summary>
    Public HitList(,) As Integer = New Integer(2, 0) {}
    ''' <summary>
    ''' Indexes run from 0 to 1000, giving 1001 slots.
    ''' </summary>
    Public PictureP() As String = New String(1000) {}
    ''' <summary>
    ''' Indexes run from 0 to 2, giving 3 slots.
    ''' </summary>
    Public SerialT() As String = New String(2) {}

    Private Serial_No1 As String = ""
    Public Password1 As String = ""
    Public Expire1 As String = ""

    Private Scan_Interval_Max1 As String = ""
    Private Scan_Interval_Min1 As String = ""
    Private Counter_Max1 As String = ""
    Private Counter_Min1 As String = ""
    Private S_Stop_Max1 As String = ""
    Private S_Stop_Min1 As String = ""
    Private DelayTime1 As String = ""
    Private Tracking_Max_Size1 As String = ""
    Private AreaClickPixcels1 As String = ""

    Private Active_Highlight1 As Boolean = True
    Public Scan_AreaX1 As String = "0"
    Public Scan_AreaY1 As String = "0"
    Public Scan_AreaW1 As String = "0"
    Public Scan_AreaH1 As String = "0"

    '現在位置について判定する検索エリア（X、Y、幅、高さ）
    Private ScanA_X As Integer = 0
    Private ScanA_Y As Integer = 0
    Private ScanA_H As Integer = 0
    Private ScanA_W As Integer = 0

    Private Track_Pic1 As Boolean = True



    Private D_Name1 As String = ""
    Private D_High1 As String = ""

    Private D_Not1 As String = ""
    Private D_Key1 As String = ""
    Private D_Wait1 As String = ""
    Private D_Repeat1 As String = ""
    Private D_ClickType1 As String = ""
    Private D_SearchType1 As String = ""
    Private D_Stop1 As String = ""
    Private D_LimitType1 As String = ""
    Private D_L_Count1 As String = ""
    Private D_Sound1 As String = ""
    Private D_Keys_int1 As String = ""
    Private D_SoundFile1 As String = ""
    Private D_TrackType1 As String = ""
    Private D_AreaSearch1 As String = ""
    Private D_AreaTimes1 As String = ""
    Private D_PinAction1 As String = ""
    ''' <summary>
    ''' The search and track areas each default to "0" for X, Y, width and height, so they stay
    ''' empty until set.
    ''' </summary>
    Private D_Search_AreaX1 As String = "0"
    Private D_Search_AreaY1 As String = "0"
    Private D_Search_AreaW1 As String = "0"
    Private D_Search_AreaH1 As String = "0"
    Private D_Track_AreaX1 As String = "0"
    Private D_Track_AreaY1 As String = "0"
    Private D_Track_AreaW1 As String = "0"
    Private D_Track_AreaH1 As String = "0"
    Private D_Quality1 As String = "100"
    Private D_Color1 As String = "0"

    Private ShowHIde_High1 As Boolean = False
    Private ShowHIde_Hit1 As Boolean = False
    Private ShowHIde_Count1 As Boolean = False
    Private ShowHIde_Last1 As Boolean = False
    Private ShowHIde_Sub1 As Boolean = False
    Private ShowHIde_Not1 As Boolean = False
    Private ShowHIde_Key1 As Boolean = False
    Private ShowHIde_Wait1 As Boolean = False
    Private ShowHIde_ClickType1 As Boolean = False
    Private ShowHIde_Search1 As Boolean = False
    Private ShowHIde_Stop1 As Boolean = False
    Private ShowHIde_LimitCount1 As Boolean = False
    Private ShowHIde_LimitType1 As Boolean = False
    Private ShowHIde_TrackType1 As Boolean = False
    Private ShowHIde_Sound1 As Boolean = False
    Private ShowHIde_Test1 As Boolean = False
    Private ShowHIde_Time1 As Boolean = False
    Private ShowHIde_Repeat1 As Boolean = False
    Private ShowHIde_SerchType1 As Boolean = False
    Private ShowHIde_Quality1 As Boolean = False
    Private ShowHIde_Color1 As Boolean = False

    ''' <summary>
    ''' Bounds of 255 in each dimension give 256 × 256 × 256 = 16,777,216 bytes, about 16 MB,
    ''' allocated when the form is created.
    ''' </summary>
    Private GrayScale(,,) As Byte = New Byte(255, 255, 255) {}

    ''' <summary>
    ''' The form starts stopped, with test and scan both off.
    ''' </summary>
    Private StopStatus As Boolean = True
    Private TestStatus As Boolean = False
    Private ScanStatus As Boolean = False

    Private LastClickNo As Integer = 0
    Private Taiken_Close As Boolean = False
    Private aliasName As String = "MediaFile"

    ''' <summary>
    ''' Field initialisers, including the GrayScale allocation, have already run when this body
    ''' starts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
