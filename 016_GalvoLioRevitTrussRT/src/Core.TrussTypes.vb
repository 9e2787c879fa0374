Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Util

Partial Friend Class Core

    ''' <summary>
    ''' The truss type parameters DialogTrussDesignSettings edits: lengths (feet in the model, user
    ''' units in the dialog) and the splice factor SPLS.
    ''' </summary>
    Private Shared ReadOnly TrussTypeLengthParameters As String() = {"SPLM", "SPLC", "VW_O", "BMV", "BMD", "BEV"}

    ''' <summary>
    ''' The Truss Database Manager; the types it creates and deletes stay when it is closed with OK.
    ''' </summary>
    Private Function TrussDatabaseManager(trussmode As String) As Result
        Dim dlg As New DialogTrussDatabaseManager(uiApp, trussmode)
        If dlg.ShowDialog() = DialogResult.OK Then Return Result.Succeeded
        Return Result.Cancelled
    End Function

    Private Function TrussSystemConfig(trussmode As String) As Result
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
        Dim grouped = worker.m_TrussTypesGrouped

        Dim config As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Object)))
        For Each group In grouped
            config(group.Key) = New Dictionary(Of String, Dictionary(Of String, Object))
            For Each familyType In group.Value
                config(group.Key)(familyType.Key) = ReadTrussTypeConfig(familyType.Value)
            Next
        Next

        Dim dlg As New DialogTrussDesignSettings(config, grouped)
        dlg.m_Doc = m_doc
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        For Each group In dlg.m_TrussTypesConfig
            For Each familyType In group.Value
                If CBool(familyType.Value("ModifyMode")) Then WriteTrussTypeConfig(grouped(group.Key)(familyType.Key), familyType.Value)
            Next
        Next
        Return Result.Succeeded
    End Function

    Private Shared Function ReadTrussTypeConfig(trussType As FamilySymbol) As Dictionary(Of String, Object)
        Dim config As New Dictionary(Of String, Object)
        config("ModifyMode") = False
        config("TypeMark") = If(trussType.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_MARK)?.AsString(), "")
        config("Comments") = If(trussType.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_COMMENTS)?.AsString(), "")
        config("Description") = If(trussType.get_Parameter(BuiltInParameter.ALL_MODEL_DESCRIPTION)?.AsString(), "")
        config("Centered") = If(trussType.LookupParameter("Centered")?.AsInteger(), 0) <> 0
        For Each name In TrussTypeLengthParameters
            config(name) = Math.Round(GuiUnits.FeetToUserUnits(If(trussType.LookupParameter(name)?.AsDouble(), 0)), GuiUnits.RoundLength()).ToString()
        Next
        config("SPLS") = If(trussType.LookupParameter("SPLS")?.AsDouble(), 0).ToString()
        Return config
    End Function

    ''' <summary>
    ''' A parameter the type does not have is left out.
    ''' </summary>
    Private Shared Sub WriteTrussTypeConfig(trussType As FamilySymbol, config As Dictionary(Of String, Object))
        trussType.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_MARK)?.Set(CStr(config("TypeMark")))
        trussType.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_COMMENTS)?.Set(CStr(config("Comments")))
        trussType.get_Parameter(BuiltInParameter.ALL_MODEL_DESCRIPTION)?.Set(CStr(config("Description")))
        trussType.LookupParameter("Centered")?.Set(If(CBool(config("Centered")), 1, 0))
        For Each name In TrussTypeLengthParameters
            trussType.LookupParameter(name)?.Set(GuiUnits.UserUnitsToFeet(CDbl(config(name))))
        Next
        trussType.LookupParameter("SPLS")?.Set(CDbl(config("SPLS")))
    End Sub

End Class
