Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Licensing

''' <summary>
''' Runs one TrussRT command per call. What the command writes to the model is one named undo
''' step, kept only when the command returns Succeeded.
''' </summary>
Partial Friend Class Core

    ''' <summary>
    ''' Must be set before Start; each run reads the active document from it.
    ''' </summary>
    Public uiApp As UIApplication
    ''' <summary>
    ''' Holds the text of a refused licence, a command's failure or an exception, and is added to
    ''' the trace line at the end of the run.
    ''' </summary>
    Public message As String
    Public elements As ElementSet
    ''' <summary>
    ''' Picks the command in the Select Case and names both the transaction group and the
    ''' transaction, so it is also the name of the undo step.
    ''' </summary>
    Public action As String
    ''' <summary>
    ''' A one-shot callback, cleared after it runs.
    ''' </summary>
    Public CalledFromCLT As System.Action
    ''' <summary>
    ''' Left as Failed for a refused licence, an unknown action or an exception.
    ''' </summary>
    Public Result As Result

    ''' <summary>
    ''' Set again from the active document on every run; the commands work on it.
    ''' </summary>
    Private m_doc As Document
    Private m_transactionGroup As TransactionGroup
    Private m_transaction As Transaction

    ''' <summary>
    ''' The key the last values of this component are kept under.
    ''' </summary>
    Private Shared ReadOnly Property LastValuesKey As String
        Get
            ' Joins the package and component ids with a backslash, giving
            ' "GalvoLio.TrussRT\TrussRT".
            Return CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id
        End Get
    End Property

    ''' <summary>
    ''' StartProtected runs only if the TrussRT licence check passes.
    ''' </summary>
    Public Sub Start()
        Result = Result.Failed
        ' StartIfValid runs StartProtected only when the TrussRT check passes; False means it did
        ' not run, so its message is kept.
        If Not LicencingValidation.StartIfValid(AddressOf StartProtected, AddressOf Licenses.CheckForTrussRTLicense) Then
            message = LicencingValidation.Message
        End If
    End Sub

    Public Sub StartProtected()
        ' Failed is the default, so a path that never sets Result rolls the group back.
        Result = Result.Failed
        Try
            ' The callback runs before the document is read and before any transaction is open. It
            ' is cleared afterwards so a later run does not call it again.
            If CalledFromCLT IsNot Nothing Then
                CalledFromCLT.Invoke()
                CalledFromCLT = Nothing
            End If

            m_doc = uiApp.ActiveUIDocument.Document
            ' Each run starts from the original culture, with numbers read and written as English
            ' does, and shows lengths in the document's unit system.
            Tallenex.Mui.Utils.Culture.ResetCurrentCultureToOriginal()
            Tallenex.Mui.Utils.Culture.SetEnglishDecimalNumberFormat()
            ' Both unit settings follow the document, because the dialogs convert feet to user
            ' units through GuiUnits.
            If m_doc.DisplayUnitSystem = DisplayUnit.METRIC Then
                Tallenex.Gui.GuiUnits.UnitSystem = Tallenex.Gui.MyUnitSystem.Metric
                GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.UnitSystem = GalvoLio.Truss.AssemblyTT.RT.Util.MyUnitSystem.Metric
            Else
                Tallenex.Gui.GuiUnits.UnitSystem = Tallenex.Gui.MyUnitSystem.Imperial
                GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.UnitSystem = GalvoLio.Truss.AssemblyTT.RT.Util.MyUnitSystem.US_UNITS
            End If
            ' Read from the last values kept under LastValuesKey, and False when none were saved.
            GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.RECALCULATE_BOTTOM_CHORDS = CBool(Tallenex.Revit.Libs.MyConfigReg.LoadLastValue(
                LastValuesKey, "CheckBoxRecalculateBottomChord", False))

            ' The group is started before the transaction, so the transaction sits inside it. Both
            ' must be open before any command writes to the model.
            m_transactionGroup = New TransactionGroup(m_doc, action)
            m_transactionGroup.Start()
            m_transaction = New Transaction(m_doc, action)
            m_transaction.Start()

            ' Actions ending in "B" pass the truss mode "B" to the command.
            Select Case action
                Case "TrussDatabaseManagerB"
                    Result = TrussDatabaseManager("B")
                Case "TrussDesignSettings"
                    Result = TrussDesignSettings()
                Case "TrussSystemConfigB"
                    Result = TrussSystemConfig("B")
                Case "CopyTruss"
                    Result = CopyTruss()
                Case "AutoCopyOnlyTwoTruss"
                    Result = AutoCopyOnlyTwoTruss()
                Case "ReplaceTrussWithTrussTypeFromProject"
                    Result = ChangeTrussType(False)
                Case "ReplaceTrussWithTrussTypeFromOtherTrussType"
                    Result = ChangeTrussType(True)
                Case "FrameTwoBeams"
                    Result = FrameTwoBeams(False)
                Case "FrameTwoBeamsBySize"
                    Result = FrameTwoBeams(True)
                Case "Insert3DGridB"
                    Result = InsertGrid()
                Case "Modify3DGridB"
                    Result = ModifyGrid()
                Case "ModifyTrussSystemB"
                    Result = ModifyTrussSystem()
                Case "LoadFamilies"
                    Result = LoadFamilies(False)
                Case "LoadFloorFamilies"
                    Result = LoadFamilies(True)
                Case "Modify3DGridAutoB"
                    Result = Modify3DGridAuto()
                Case "UpdateTrussFromRoof"
                    Result = UpdateTrussFromRoof()
                Case "UpdateTrussConnections"
                    Result = UpdateTrussConnections()
                Case "SortTrusses"
                    Result = SortTrusses()
                Case "ModifyTrussReplaceWithNew"
                    Result = ModifyTrussReplaceWithNew()
                Case "CreateTrussFromProfile"
                    Result = CreateTrussFromProfile()
                Case "TrimExtendTruss"
                    Result = TrimExtendTruss()
                Case "TrussProfileEditor"
                    Result = TrussProfileEditor()
                Case "CalculateTrussVolume"
                    Result = CalculateTrussVolume()
                Case "SortTrussElementsById"
                    Result = SortFraming("Id")
                Case "SortTrussElementsByMark"
                    Result = SortFraming("Mark")
                Case "SortStrFramingStartToEnd"
                    Result = SortFraming("StartToEnd")
                Case "CreateAssembly"
                    Result = CreateTrussAssembly()
                Case "UpdateAssembly"
                    Result = UpdateTrussAssembly()
                Case "DisAssembleAssembly"
                    Result = DisassembleTrussAssembly()
                Case "cSelectChords"
                    Result = SelectChords()
                Case "CreateSectionView"
                    Result = CreateSectionView()
                Case "DeleteTrussesByGrid"
                    Result = DeleteTrussesByGrid()
                Case Else
                    ' Result stays Failed, so the open group is rolled back below.
                    message = "The command '" & action & "' is not available."
            End Select

            ' A command may already have committed or rolled back the transaction itself. Only one
            ' still open is ended here: committed on Succeeded, rolled back on anything else.
            If m_transaction.GetStatus() = TransactionStatus.Started Then
                If Result = Result.Succeeded Then
                    m_transaction.Commit()
                Else
                    m_transaction.RollBack()
                End If
            End If
            ' Assimilate merges all committed transactions into one undo step named by action.
            ' Rolling the group back undoes them, so Cancelled also discards a command's changes.
            If Result = Result.Succeeded Then
                m_transactionGroup.Assimilate()
            Else
                m_transactionGroup.RollBack()
            End If
        Catch ex As Exception
            Result = Result.Failed
            message = ex.Message
            ' Errors during rollback are swallowed so that message keeps the first exception. The
            ' Nothing and status checks guard against failures that happen before the transactions
            ' start.
            Try
                If m_transaction IsNot Nothing AndAlso m_transaction.GetStatus() = TransactionStatus.Started Then m_transaction.RollBack()
                If m_transactionGroup IsNot Nothing AndAlso m_transactionGroup.GetStatus() = TransactionStatus.Started Then m_transactionGroup.RollBack()
            Catch exRollBack As Exception
            End Try
        End Try
        ' Written on every path, for example "SortTrusses: Failed (The model holds no trusses.)".
        Dim sTrace As String = action & ": " & Result.ToString()
        If Not String.IsNullOrEmpty(message) Then sTrace = sTrace & " (" & message & ")"
        Tallenex.Revit.Libs.MyTrace.WriteLine(sTrace)
    End Sub

End Class
