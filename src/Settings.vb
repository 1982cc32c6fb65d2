' Singleton settings object holding licence strings, shareware and trial values, and startup and
' hidden flags, stored in one product-named file in the data folder. Instance creates a default
' object on first use. The Load methods replace that object with one read from the file, and the
' Save methods write the current instance. The XML and binary pairs use the same path, so a file
' written in one format can only be read by that format's loader; frmMain uses the binary pair.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' The attribute lets BinaryFormatter write the private backing fields, while XmlSerializer instead
''' reads and writes the public properties.
''' </summary>
<Serializable()> _
Public Class Settings
    Public Property UserID() As String
        Get
            Return _UserID
        End Get
        Set(ByVal value As String)
            _UserID = value
        End Set
    End Property
    Private _UserID As String = ""

    Public Property UserKey() As String
        Get
            Return _UserKey
        End Get
        Set(ByVal value As String)
            _UserKey = value
        End Set
    End Property
    Private _UserKey As String = ""

    Public Property ExpandedID() As String
        Get
            Return _ExpandedID
        End Get
        Set(ByVal value As String)
            _ExpandedID = value
        End Set
    End Property
    Private _ExpandedID As String = ""

    Public Property ExpandedKey() As String
        Get
            Return _ExpandedKey
        End Get
        Set(ByVal value As String)
            _ExpandedKey = value
        End Set
    End Property
    Private _ExpandedKey As String = ""

    Public Property ExpandedFlag() As Boolean
        Get
            Return _ExpandedFlag
        End Get
        Set(ByVal value As Boolean)
            _ExpandedFlag = value
        End Set
    End Property
    Private _ExpandedFlag As Boolean = False

    Public Property SharewareFlag() As Boolean
        Get
            Return _SharewareFlag
        End Get
        Set(ByVal value As Boolean)
            _SharewareFlag = value
        End Set
    End Property
    Private _SharewareFlag As Boolean = False

    Public Property SoftwareID() As Integer
        Get
            Return _SoftwareID
        End Get
        Set(ByVal value As Integer)
            _SoftwareID = value
        End Set
    End Property
    ''' <summary>
    ''' frmMain compares this initial value with the one stored in the file and, on a mismatch,
    ''' replaces the file with defaults. For example, a stored 21 against a changed default of 22
    ''' resets every saved setting at the next start.
    ''' </summary>
    Private _SoftwareID As Integer = 21

    Public Property URL() As String
        Get
            Return _URL
        End Get
        Set(ByVal value As String)
            _URL = value
        End Set
    End Property
    Private _URL As String = "http://www.sample-vendor.example/"


    Public Property TrialTime() As Integer
        Get
            Return _TrialTime
        End Get
        Set(ByVal value As Integer)
            _TrialTime = value
        End Set
    End Property
    Private _TrialTime As Integer = 30

    Public Property HiddenFlag() As Boolean
        Get
            Return _HiddenFlag
        End Get
        Set(ByVal value As Boolean)
            _HiddenFlag = value
        End Set
    End Property
    Private _HiddenFlag As Boolean = False

    Public Property StartupFlag() As Boolean
        Get
            Return _StartupFlag
        End Get
        Set(ByVal value As Boolean)
            _StartupFlag = value
        End Set
    End Property
    Private _StartupFlag As Boolean = False

    ' Settingsオブジェクトのインスタンスを格納するための変数
    ' このクラスはシングルトンとする
    <NonSerialized()> _
    Private Shared _instance As Settings
    ''' <summary>
    ''' Settingsオブジェクトのインスタンスを取得する
    ''' staticプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Shared Property Instance() As Settings
        Get
            ' The first read creates an object with the field initializers as values. Later reads
            ' return that same object until a Load method or the setter replaces it.
            If _instance Is Nothing Then
                _instance = New Settings()
            End If
            Return _instance
        End Get
        Set(ByVal value As Settings)
            _instance = value
        End Set
    End Property
    ''' <summary>
    ''' XMLファイルから設定を読み込み、
    ''' InstanceプロパティがSettings
    ''' オブジェクトのインスタンスを指す
    ''' ようにする
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub LoadFromXmlFile()
        ' XMLファイル名
        Dim settingsPath As String = Settings.GetSettingPath()

        ' XMLファイルを読み込む
        Dim fs As New System.IO.FileStream( _
            settingsPath, System.IO.FileMode.Open, _
            System.IO.FileAccess.Read)
        ' XmlSerializer constructs the object with its initializers and then sets only the
        ' elements present in the file, so a property missing from the file keeps its default.
        Dim serializer As New XmlSerializer(GetType(Settings))
        Dim obj As Object
        Try
            ' Finally closes the stream even when Deserialize throws; the exception then
            ' propagates and Instance is left as it was.
            obj = serializer.Deserialize(fs)
        Finally
            fs.Close()
        End Try

        ' Settingsオブジェクトのインスタンスを作成
        Settings.Instance = DirectCast(obj, Settings)
    End Sub
    ''' <summary>
    ''' 現在のInstanceプロパティの
    ''' Settingsオブジェクトの内容を
    ''' XMLファイルに保存する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub SaveToXmlFile()
        ' XMLファイル名
        Dim settingsPath As String = Settings.GetSettingPath()

        ' XMLファイルに保存する
        Dim fs As New System.IO.FileStream( _
            settingsPath, System.IO.FileMode.Create, _
            System.IO.FileAccess.Write)
        Dim serializer As New XmlSerializer(GetType(Settings))
        ' FileMode.Create truncates an existing file, so the previous contents are lost as soon as
        ' the stream opens, before anything is written.
        serializer.Serialize(fs, Settings.Instance)
        fs.Close()
    End Sub

    Public Shared Sub LoadFromBinaryFile()
        ' バイナリファイル名
        Dim settingsPath As String = Settings.GetSettingPath()

        ' バイナリファイルを読み込む
        Dim fs As New System.IO.FileStream( _
            settingsPath, System.IO.FileMode.Open, _
            System.IO.FileAccess.Read)
        Dim bf As New BinaryFormatter()
        ' The binder is asked for every type named in the stream, so data naming any type other
        ' than Settings aborts the load with SerializationException and Instance is not replaced.
        bf.Binder = New SettingsBinder()
        Dim obj As Object
        Try
            obj = bf.Deserialize(fs)
        Finally
            fs.Close()
        End Try

        ' Settingsオブジェクトのインスタンスを作成
        Settings.Instance = DirectCast(obj, Settings)
    End Sub
    ''' <summary>
    ''' 現在のInstanceプロパティの
    ''' Settingsオブジェクトの内容を
    ''' バイナリファイルに保存する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub SaveToBinaryFile()
        ' バイナリファイル名
        Dim settingsPath As String = Settings.GetSettingPath()

        ' バイナリファイルに保存する
        Dim fs As New System.IO.FileStream( _
            settingsPath, System.IO.FileMode.Create, _
            System.IO.FileAccess.Write)
        Dim bf As New BinaryFormatter()
        ' Writes every instance field by name; the shared _instance field is not part of the
        ' object's data.
        bf.Serialize(fs, Settings.Instance)
        fs.Close()
    End Sub

    Public Shared Function GetSettingPath() As String
        ' Gives strDataPath\<ProductName>.config. Path.Combine throws ArgumentNullException if
        ' strDataPath has not been set yet.
        Return Path.Combine(strDataPath, Application.ProductName & ".config")
    End Function

    ' 設定ファイルの読み込みで Settings 型以外を許可しない
    Private NotInheritable Class SettingsBinder
        Inherits SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Only the full type name is compared and assemblyName is ignored, so data written by
            ' another build of the same assembly still binds.
            If typeName = GetType(Settings).FullName Then
                Return GetType(Settings)
            End If
            ' The exception message carries the rejected type name.
            Throw New SerializationException(typeName)
        End Function
    End Class

End Class
