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

    Public Sub New(ByVal configuration As List(Of TrussEndsAndOverhang))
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
    Public Shared Function Init(ByVal doc As Document) As TrussEndsOverhangsProjectInfoPersistanse
        Dim oPersistance As New TrussEndsOverhangsProjectInfoPersistanse
        oPersistance.m_doc = doc
        Dim oEntity As Entity = doc.ProjectInformation.GetEntity(GetSchema())
        If oEntity.IsValid() Then
            Using reader As New StringReader(oEntity.Get(Of String)(DataField))
                oPersistance.m_configuration = CType(New XmlSerializer(GetType(TrussEndsAndOverhangConfiguration)).Deserialize(reader), TrussEndsAndOverhangConfiguration)
            End Using
        Else
            oPersistance.m_configuration = New TrussEndsAndOverhangConfiguration(DefaultConfiguration())
        End If
        Return oPersistance
    End Function

    Public Function GetConfiguration() As TrussEndsAndOverhangConfiguration
        Return m_configuration
    End Function

    Public Function GetSelectedConfiguration() As TrussEndsAndOverhang
        For Each oConfig As TrussEndsAndOverhang In m_configuration.Configuration
            If oConfig.SelectedConfig Then Return oConfig
        Next
        Return Nothing
    End Function

    Public Sub SaveConfigurations(ByVal config As TrussEndsAndOverhangConfiguration)
        m_configuration = config
    End Sub

    ''' <summary>
    ''' Writes the configurations to the document, in a transaction of its own when asked;
    ''' otherwise the caller's transaction must be open.
    ''' </summary>
    Public Sub Serialize(ByVal useOwnTransaction As Boolean)
        Dim writer As New StringWriter
        Call New XmlSerializer(GetType(TrussEndsAndOverhangConfiguration)).Serialize(writer, m_configuration)
        Dim oEntity As New Entity(GetSchema())
        oEntity.Set(DataField, writer.ToString())
        If useOwnTransaction Then
            Using t As New Transaction(m_doc, "Truss ends and overhangs")
                t.Start()
                m_doc.ProjectInformation.SetEntity(oEntity)
                t.Commit()
            End Using
        Else
            m_doc.ProjectInformation.SetEntity(oEntity)
        End If
    End Sub

    ''' <summary>
    ''' End types 2 to 4 take a cut height, 3 to 5 an overhang framing length; the first is
    ''' selected.
    ''' </summary>
    Private Shared Function DefaultConfiguration() As List(Of TrussEndsAndOverhang)
        Dim lstConfigs As New List(Of TrussEndsAndOverhang)
        For iEndType As Integer = 0 To 6
            Dim oItem As New TrussEndsAndOverhang
            oItem.EndType = iEndType
            oItem.SelectedConfig = iEndType = 0
            oItem.Cantilever = iEndType = 6
            oItem.ShowCutInput = iEndType >= 2 And iEndType <= 4
            oItem.ShowOFFrontVWOverhang = iEndType >= 3 And iEndType <= 5
            oItem.SameAsCSFTInput = oItem.ShowCutInput
            oItem.CSFTInput = 0
            If oItem.ShowCutInput Then oItem.CSFTInput = 0.5
            oItem.OFFrontHeelHeight = oItem.CSFTInput
            oItem.OFFrontVWOverhang = 0
            If oItem.ShowOFFrontVWOverhang Then oItem.OFFrontVWOverhang = 1.0
            lstConfigs.Add(oItem)
        Next
        Return lstConfigs
    End Function

    Private Shared Function GetSchema() As Schema
        Dim oFound As Schema = Schema.Lookup(SchemaGuid)
        If oFound IsNot Nothing Then Return oFound
        Dim builder As New SchemaBuilder(SchemaGuid)
        builder.SetSchemaName("TrussEndsAndOverhangs")
        builder.AddSimpleField(DataField, GetType(String))
        Return builder.Finish()
    End Function

End Class
