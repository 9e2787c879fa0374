Imports System.IO
Imports System.Xml.Serialization
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.ExtensibleStorage

''' <summary>
''' One truss end type (0 to 6, the OF pictures; 6 is the cantilevered one) with its cut height and
''' overhang framing values, in feet.
''' </summary>
Public Class TrussEndsAndOverhang
    Public EndType As Integer
    Public SelectedConfig As Boolean
    Public Cantilever As Boolean
    Public ShowCutInput As Boolean
    Public ShowOFFrontVWOverhang As Boolean
    ''' <summary>
    ''' The heel height follows the cut height.
    ''' </summary>
    Public SameAsCSFTInput As Boolean
    Public AttachTrussToRoofTopFaces As Boolean
    Public CSFTInput As Double
    Public OFFrontHeelHeight As Double
    Public OFFrontVWOverhang As Double
End Class

Public Class TrussEndsAndOverhangConfiguration
    Public Configuration As List(Of TrussEndsAndOverhang)

    Public Sub New()
    End Sub

    Public Sub New(configuration As List(Of TrussEndsAndOverhang))
        Me.Configuration = configuration
    End Sub
End Class

''' <summary>
''' The project's truss end configurations, kept on its Project Information.
''' </summary>
Public Class TrussEndsOverhangsProjectInfoPersistanse

    Private Shared ReadOnly SchemaGuid As New Guid("6d3f0a52-1c4e-4b7a-9a0e-5f2d8c7b4e31")
    Private Const DataField As String = "Data"

    Private m_doc As Document
    Private m_configuration As TrussEndsAndOverhangConfiguration

    ''' <summary>
    ''' Reads the configurations stored with the document; a document with none gets the seven
    ''' default ones.
    ''' </summary>
    Public Shared Function Init(doc As Document) As TrussEndsOverhangsProjectInfoPersistanse
        Dim result As New TrussEndsOverhangsProjectInfoPersistanse
        result.m_doc = doc
        Dim entity = doc.ProjectInformation.GetEntity(GetSchema())
        If entity.IsValid() Then
            Using reader As New StringReader(entity.Get(Of String)(DataField))
                result.m_configuration = CType(New XmlSerializer(GetType(TrussEndsAndOverhangConfiguration)).Deserialize(reader), TrussEndsAndOverhangConfiguration)
            End Using
        Else
            result.m_configuration = New TrussEndsAndOverhangConfiguration(DefaultConfiguration())
        End If
        Return result
    End Function

    Public Function GetConfiguration() As TrussEndsAndOverhangConfiguration
        Return m_configuration
    End Function

    Public Function GetSelectedConfiguration() As TrussEndsAndOverhang
        Return m_configuration.Configuration.FirstOrDefault(Function(c) c.SelectedConfig)
    End Function

    Public Sub SaveConfigurations(config As TrussEndsAndOverhangConfiguration)
        m_configuration = config
    End Sub

    ''' <summary>
    ''' Writes the configurations to the document, in a transaction of its own when asked;
    ''' otherwise the caller's transaction must be open.
    ''' </summary>
    Public Sub Serialize(useOwnTransaction As Boolean)
        Dim writer As New StringWriter
        Call New XmlSerializer(GetType(TrussEndsAndOverhangConfiguration)).Serialize(writer, m_configuration)
        Dim entity As New Entity(GetSchema())
        entity.Set(DataField, writer.ToString())
        If useOwnTransaction Then
            Using t As New Transaction(m_doc, "Truss ends and overhangs")
                t.Start()
                m_doc.ProjectInformation.SetEntity(entity)
                t.Commit()
            End Using
        Else
            m_doc.ProjectInformation.SetEntity(entity)
        End If
    End Sub

    ''' <summary>
    ''' End types 2 to 4 take a cut height, 3 to 5 an overhang framing length; the first is
    ''' selected.
    ''' </summary>
    Private Shared Function DefaultConfiguration() As List(Of TrussEndsAndOverhang)
        Dim result As New List(Of TrussEndsAndOverhang)
        For endType As Integer = 0 To 6
            Dim item As New TrussEndsAndOverhang
            item.EndType = endType
            item.SelectedConfig = endType = 0
            item.Cantilever = endType = 6
            item.ShowCutInput = endType >= 2 And endType <= 4
            item.ShowOFFrontVWOverhang = endType >= 3 And endType <= 5
            item.SameAsCSFTInput = item.ShowCutInput
            item.CSFTInput = If(item.ShowCutInput, 0.5, 0)
            item.OFFrontHeelHeight = item.CSFTInput
            item.OFFrontVWOverhang = If(item.ShowOFFrontVWOverhang, 1.0, 0)
            result.Add(item)
        Next
        Return result
    End Function

    Private Shared Function GetSchema() As Schema
        Dim found = Schema.Lookup(SchemaGuid)
        If found IsNot Nothing Then Return found
        Dim builder As New SchemaBuilder(SchemaGuid)
        builder.SetSchemaName("TrussEndsAndOverhangs")
        builder.AddSimpleField(DataField, GetType(String))
        Return builder.Finish()
    End Function

End Class
