Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    ''' <summary>
    ''' The truss type parameters DialogTrussDesignSettings edits: lengths (feet in the model, user
    ''' units in the dialog) and the splice factor SPLS.
    ''' </summary>
    Private Shared ReadOnly TrussTypeLengthParameters As String() = {"SPLM", "SPLC", "VW_O", "BMV", "BMD", "BEV"}

    ''' <summary>
    ''' The texts of a truss type the dialog edits, and the parameters that hold them.
    ''' </summary>
    Private Shared ReadOnly TrussTypeTextParameters As New Dictionary(Of String, BuiltInParameter) From {
        {"TypeMark", BuiltInParameter.ALL_MODEL_TYPE_MARK}, {"Comments", BuiltInParameter.ALL_MODEL_TYPE_COMMENTS},
        {"Description", BuiltInParameter.ALL_MODEL_DESCRIPTION}}

    ''' <summary>
    ''' The Truss Database Manager; the types it creates and deletes stay when it is closed with OK.
    ''' </summary>
    Private Function TrussDatabaseManager(ByVal trussmode As String) As Result
        Dim dlg As New DialogTrussDatabaseManager(uiApp, trussmode)
        If dlg.ShowDialog() = DialogResult.OK Then Return Result.Succeeded
        Return Result.Cancelled
    End Function

    Private Function TrussSystemConfig(ByVal trussmode As String) As Result
        Dim dlg As New DialogConfigTrussSystem(uiApp, FAMILY_GRID_LEFTPART, trussmode)
        If dlg.ShowDialog() = DialogResult.OK Then Return Result.Succeeded
        Return Result.Cancelled
    End Function

    ''' <summary>
    ''' Shows the design settings of the truss types; on OK the entries the user switched to modify
    ''' mode are written to their types.
    ''' </summary>
    Private Function TrussDesignSettings() As Result
        Dim worker As New DialogTrussDatabaseManagerWorker(uiApp, "B")
        If Not worker.LoadTrussTypes() Then
            message = "No truss types found in model. Please run 'Load Truss Types' command."
            Return Result.Failed
        End If
        Dim dicGrouped As Dictionary(Of String, Dictionary(Of String, FamilySymbol)) = worker.m_TrussTypesGrouped

        Dim dicConfig As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Object)))
        For Each kvpGroup In dicGrouped
            dicConfig(kvpGroup.Key) = New Dictionary(Of String, Dictionary(Of String, Object))
            For Each kvpType In kvpGroup.Value
                dicConfig(kvpGroup.Key)(kvpType.Key) = ReadTrussTypeConfig(kvpType.Value)
            Next
        Next

        Dim dlg As New DialogTrussDesignSettings(dicConfig, dicGrouped)
        dlg.m_Doc = m_doc
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        For Each kvpGroup In dlg.m_TrussTypesConfig
            For Each kvpType In kvpGroup.Value
                If CBool(kvpType.Value("ModifyMode")) Then WriteTrussTypeConfig(dicGrouped(kvpGroup.Key)(kvpType.Key), kvpType.Value)
            Next
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' A text the type does not have reads as "", a number as 0.
    ''' </summary>
    Private Shared Function ReadTrussTypeConfig(ByVal trussType As FamilySymbol) As Dictionary(Of String, Object)
        Dim config As New Dictionary(Of String, Object)
        config("ModifyMode") = False
        For Each kvp In TrussTypeTextParameters
            Dim oParam As Parameter = trussType.get_Parameter(kvp.Value)
            config(kvp.Key) = ""
            If oParam IsNot Nothing AndAlso oParam.AsString() IsNot Nothing Then config(kvp.Key) = oParam.AsString()
        Next
        config("Centered") = CInt(MyParameter.GetValue(trussType, "Centered")) <> 0
        For Each sName As String In TrussTypeLengthParameters
            config(sName) = Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(trussType, sName))), GuiUnits.RoundLength()).ToString()
        Next
        config("SPLS") = CDbl(MyParameter.GetValue(trussType, "SPLS")).ToString()
        Return config
    End Function

    ''' <summary>
    ''' A parameter the type does not have is left out.
    ''' </summary>
    Private Shared Sub WriteTrussTypeConfig(ByVal trussType As FamilySymbol, ByVal config As Dictionary(Of String, Object))
        For Each kvp In TrussTypeTextParameters
            Dim oParam As Parameter = trussType.get_Parameter(kvp.Value)
            If oParam IsNot Nothing Then oParam.Set(CStr(config(kvp.Key)))
        Next
        Dim dicValues As New Dictionary(Of String, Object)
        dicValues("Centered") = CBool(config("Centered"))
        For Each sName As String In TrussTypeLengthParameters
            dicValues(sName) = GuiUnits.UserUnitsToFeet(CDbl(config(sName)))
        Next
        dicValues("SPLS") = CDbl(config("SPLS"))
        WriteParameters(trussType, dicValues)
    End Sub

End Class
