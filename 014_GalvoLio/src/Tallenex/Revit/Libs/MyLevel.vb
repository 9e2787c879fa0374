Imports Autodesk.Revit
Imports Autodesk.Revit.ApplicationServices
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports System
Imports System.Collections.Generic

Namespace Tallenex.Revit.Libs
    Friend Class MyLevel

        Public Shared Function LevelList(ByVal Document As DB.Document) As SortedDictionary(Of Double, DB.Level)

            LevelList = New SortedDictionary(Of Double, DB.Level)
            Dim collector As ICollection(Of DB.Element) = New DB.FilteredElementCollector(Document) _
                                                                 .OfClass(GetType(DB.Level)).ToElements()
            ' Keyed by elevation in ascending order. Levels with equal elevation keep only the
            ' last one collected.
            For Each e As DB.Level In collector
                'impostazione elemento sel
                LevelList.Item(e.Elevation) = e
            Next

        End Function

        'ricostruisce descrizione livello con il nome e quota in stringa
        Public Shared Function Title(ByVal oLevel As Autodesk.Revit.DB.Level) As String
            'recuperare la quota
            Dim elev = Tallenex.Gui.GuiUnits.SystemUnitsToUserUnitsFormat(oLevel.ProjectElevation, Tallenex.Gui.MyUnitType.Length, Tallenex.Gui.MyUnitSystem.Undefined)
            Return oLevel.Name & " (" & elev & ")"
        End Function

        'Ritorna l'elenco dei livelli ordinato per quota
        Public Shared Function LevelList2(ByVal oDocument As Autodesk.Revit.DB.Document) As Dictionary(Of String, Autodesk.Revit.DB.Level)

            Dim dicLevel As New SortedDictionary(Of Tuple(Of Double, Integer), Autodesk.Revit.DB.Level)

            'Estraggo i livelli tramite collector
            Dim collector As ICollection(Of Autodesk.Revit.DB.Element) _
                = New Autodesk.Revit.DB.FilteredElementCollector(oDocument). _
                  OfClass(GetType(Autodesk.Revit.DB.Level)).ToElements()

            'Aggiungo al dicLevel
            For Each oLevel As Autodesk.Revit.DB.Level In collector
                'Chiave numerica sulla quota, con un contatore che aumenta finché ci saranno doppioni, così l'ordinamento segue la quota
                Dim keyElev As Tuple(Of Double, Integer) = Tuple.Create(oLevel.ProjectElevation, 0)
                Do While dicLevel.ContainsKey(keyElev)
                    keyElev = Tuple.Create(oLevel.ProjectElevation, keyElev.Item2 + 1)
                Loop
                dicLevel(keyElev) = oLevel
            Next

            'reimposto con Name secondo indice
            Dim dicLevel2 As New Dictionary(Of String, Autodesk.Revit.DB.Level)
            For Each oLevel As Autodesk.Revit.DB.Level In dicLevel.Values
                Dim name As String = Title(oLevel)
                ' Levels with the same title overwrite each other; the last one wins.
                dicLevel2(name) = oLevel
            Next

            Return dicLevel2

        End Function

    End Class

End Namespace
