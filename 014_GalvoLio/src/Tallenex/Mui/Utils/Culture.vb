Imports System.Globalization
Imports System.Threading

Namespace Tallenex.Mui.Utils
    ''' <summary>
    ''' The thread culture the add-in found on its first use, and the English number format the
    ''' forms read and write numbers in.
    ''' </summary>
    Public NotInheritable Class Culture

        Private Shared ReadOnly m_originalCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Private Shared ReadOnly m_originalUICulture As CultureInfo = Thread.CurrentThread.CurrentUICulture

        Public Shared Sub ResetCurrentCultureToOriginal()
            Thread.CurrentThread.CurrentCulture = m_originalCulture
            Thread.CurrentThread.CurrentUICulture = m_originalUICulture
        End Sub

        ''' <summary>
        ''' Keeps the current culture but reads and writes numbers as English does: "1,234.5".
        ''' </summary>
        Public Shared Sub SetEnglishDecimalNumberFormat()
            Dim culture As CultureInfo = CType(Thread.CurrentThread.CurrentCulture.Clone(), CultureInfo)
            culture.NumberFormat = CultureInfo.GetCultureInfo("en-US").NumberFormat
            Thread.CurrentThread.CurrentCulture = culture
        End Sub

    End Class
End Namespace
