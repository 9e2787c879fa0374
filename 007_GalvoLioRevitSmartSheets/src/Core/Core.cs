/*
 * Runs one SmartSheets command per call, chosen by the action string. Start sets Result to Failed
 * and hands StartProtected to the licence check, so Result stays Failed whenever StartProtected
 * does not run. StartProtected opens a transaction named after the action and calls the matching
 * handler. Any exception becomes the message, and the transaction is committed only on Succeeded.
 * Run in Commands.cs creates the instance, sets uiApp, message and action, and calls Start.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Global;
using GalvoLio.Licensing;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.SmartSheets.Controllers;
using GalvoLio.Revit.SmartSheets.Forms;
using GalvoLio.Revit.SmartSheets.Forms.UserControls;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Core;

/// <summary>
/// Runs one SmartSheets command per call, in one transaction that is kept when the command returns Succeeded.
/// </summary>
internal class Core
{
    public const string ActionManageSheets = "ManageSheets";
    public const string ActionManageViewports = "ManageViewports";
    public const string ActionCreateDependentViews = "CreateDependentViews";

    public static string FormProgressTitle => Tallenex.Mui.Localization.GetString("FormProgressTitle", "SmartSheets");

    public UIApplication uiApp;
    public string message;
    public string action;
    public Result Result;

    /// <summary>
    /// StartProtected runs only if the SmartSheets licence check passes.
    /// </summary>
    public void Start()
    {
        Result = Result.Failed;
        if (!LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForSmartSheetsLicense))
        {
            message = LicencingValidation.Message;
        }
    }

    public void StartProtected()
    {
        Result = Result.Failed;
        // Must come before any ViewManager is created, because its _document field is read from
        // CommonUiApplication.Application when it is constructed.
        CommonUiApplication.Application = uiApp;
        Document document = uiApp.ActiveUIDocument.Document;
        using (var transaction = new Transaction(document, action))
        {
            transaction.Start();
            try
            {
                // An action that matches no case leaves Result at Failed from the line above, so
                // the empty transaction is rolled back.
                switch (action)
                {
                    case ActionManageSheets:
                        Result = ManageSheets();
                        break;
                    case ActionManageViewports:
                        Result = ManageViewports(document);
                        break;
                    case ActionCreateDependentViews:
                        Result = CreateDependentViews(document);
                        break;
                }
            }
            catch (Exception exception)
            {
                // Run copies this back into Revit's ref message, which carries the error to the
                // user; the rollback below undoes any partial changes.
                message = exception.Message;
                Result = Result.Failed;
            }
            // ManageSheets and ManageViewports always return Succeeded, so their work is rolled
            // back only on an exception; for dependent views the dialog's own result decides.
            if (Result == Result.Succeeded)
                transaction.Commit();
            else
                transaction.RollBack();
        }
    }

    /// <summary>
    /// The sheet manager, shown again as long as it closes with Reset.
    /// </summary>
    private Result ManageSheets()
    {
        FormExitCodes exitCode;
        // A fresh form on each pass collects the sheets again, so the reopened manager shows the
        // changes made in the last pass.
        do
        {
            using (var form = new FormManageSheeets(uiApp))
            {
                form.ShowDialog();
                exitCode = form.ExitCode;
            }
        }
        while (exitCode == FormExitCodes.Reset);
        return Result.Succeeded;
    }

    /// <summary>
    /// The viewports of the document in the viewport manager, shown again as long as it closes with Viewports.
    /// </summary>
    private Result ManageViewports(Document document)
    {
        FormExitCodes exitCode;
        do
        {
            // Collected again on each pass so the reopened form lists viewports created or deleted
            // in the previous pass.
            IList<Element> viewports = CollectorUtils.GetElementsOfClass(document, typeof(Viewport));
            using (var form = new FormModifyElementsGroupingByParameters(uiApp, new ViewportsController(), viewports))
            {
                form.Text = Tallenex.Mui.Localization.GetString("miManageViewports");
                form.ShowDialog();
                exitCode = form.ExitCode;
            }
        }
        while (exitCode == FormExitCodes.Viewports);
        return Result.Succeeded;
    }

    private Result CreateDependentViews(Document document)
    {
        // No filtering by view kind here; the dialog gets every element the collector returns for
        // the View class.
        List<ElementInfoCS> views = CollectorUtils.GetElementsOfClass(document, typeof(View)).Select(v => new ElementInfoCS(v)).ToList();
        return new UCDependentViews(uiApp, views).ShowDialog(false);
    }
}
