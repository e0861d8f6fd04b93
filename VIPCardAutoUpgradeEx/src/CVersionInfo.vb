''' <summary>
''' Version settings for this build: a Firebird database, release run environment, banking support
''' mode and the VIPCard software type. It is flagged as a testing version, with test-only functions
''' hidden.
''' </summary>
Public Class CVersionInfo
    Inherits VIPCardLibrary.TVersionInfo
    Public Sub New()
        gDatabaseType = lbDataAccessHelper.Common.lbeDBEngine.FireBird
        gVersionStartDate = "2013-06-16"
        gRunEnvironment = lbDataAccessHelper.Common.lbeRunEnvironment.rteRelease
        gSupportMode = lbDataAccessHelper.Common.lbeSupportMode.lbSupportBanking
        gSoftwareType = VIPCardLibrary.lbeSoftwareType.SoftWare_VIPCard
        gTestingVersion = True
        gShowAllFuncsForTest = False


    End Sub


End Class
