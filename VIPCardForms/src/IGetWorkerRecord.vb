' Lets a form receive a chosen CWorkerRecord through ExecTask and expose its calling form.
Imports VIPCardLibrary.HumanResources.CWorkerTbl

Public Interface IGetWorkerRecord
    Function GetCallerForm() As System.Windows.Forms.Form
    Function ExecTask(oWorkerRecord As CWorkerRecord)
End Interface
