Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The user's settings, kept as a small XML file in the user's application-data folder.
''' The values given here are those of a first start.
''' </summary>
Public Class Config

    Public Enum AddressReference
        DoNotUse = 0
        UseSALB = 1
        UseLists = 2
    End Enum

    Public Property Language As String = "en"
    Public Property UseEnterForNextControl As Boolean = False
    Public Property DisableDefaultUpDownBehaviour As Boolean = False
    Public Property EnableRefDataCaching As Boolean = False
    Public Property AddressRefData As Integer = AddressReference.DoNotUse
    ''' <summary>Bit mask: 1 country, 2 state, 4 province, 8 district.</summary>
    Public Property AddressLists As Integer = 0
    Public Property IAAutoID As Boolean = True
    ''' <summary>The additional variables of a new visit.</summary>
    Public Property IAAdditionalDataTemplate As List(Of BLL.Core.Data.VariableDescriptor) = New List(Of BLL.Core.Data.VariableDescriptor)()

    ''' <summary>
    ''' The settings file; its folder is the user's application-data folder.
    ''' </summary>
    Public Shared ReadOnly Property FileName As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RaltaDex", "Settings.xml")
        End Get
    End Property

    ''' <summary>
    ''' Reads the settings file; without one, the first-start values are used.
    ''' </summary>
    Public Shared Function Load() As Config
        If Not File.Exists(FileName) Then Return New Config()
        Using stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
            Return CType(New XmlSerializer(GetType(Config)).Deserialize(stream), Config)
        End Using
    End Function

    Public Sub Save()
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        Using stream As New FileStream(FileName, FileMode.Create, FileAccess.Write)
            Dim serializer As New XmlSerializer(GetType(Config))
            serializer.Serialize(stream, Me)
        End Using
    End Sub

End Class
