''' <summary>
''' Section list of the C3 (deductee) correction screen from 2013 on: the same rows as
''' Section.FillSection for the year, shown and selected by the section value code ("94A", "4IA").
''' </summary>
Public Class C3_SectionRevised2013
    Inherits Section

    Public Function FillSectionRevised2013(ByRef ComboSection As Object, Optional ByVal formcode As String = "", Optional gCurrentFinyear As Int16 = 0, Optional gCurrentQuarter As Int16 = 0) As Boolean
        If Not FillSection(ComboSection, formcode, gCurrentFinyear, gCurrentQuarter) Then Return False
        Try
            ComboSection.DisplayMember = "Value"
            ComboSection.ValueMember = "Value"
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
