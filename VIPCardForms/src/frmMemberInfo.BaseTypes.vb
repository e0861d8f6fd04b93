Imports lbDataAccessHelper.lbDataAccessHelper.clsTask
Imports VIPCardLibrary
Imports VipCardHardwareLib
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess

Partial Public Class frmMemberInfo
    Inherits System.Windows.Forms.Form
    Implements VIPCardLibrary.IFormEnquiryReport

End Class
