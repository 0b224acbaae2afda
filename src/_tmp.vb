Public Class AboutBox
Inherits Form
End Class
Public Class CoilCushionSalesPrintScreen
Inherits Form
End Class
Public Class CustomerPriceChangeScreen
Inherits Form
End Class
Public Class CustomerPriceChangeTrialScreen
Inherits Form
End Class
Public Class ProductionStyleDescriptionByCustomerPrintScreen
Inherits Form
End Class
Public Class ProductionStyleDescriptionPrintScreen
Inherits Form
End Class
Public Class SalesByCustomerPrintScreen
Inherits Form
End Class
Public Class SalesByCustomerSummaryReportScreen
Inherits Form
End Class
Public Class StyleDetailPrintScreen
Inherits Form
End Class
Public Class StyleListingByCustomerPrintScreen
Inherits Form
End Class
Public Class StyleQuotePrintScreen
Inherits Form
End Class
