Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The quotation's typed report, filled by RefrPrnt and shown by ShowReport.</summary>
Public Class OEPrntSQT
    Inherits ReportDocument
End Class
