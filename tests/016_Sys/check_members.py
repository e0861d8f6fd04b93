#!/usr/bin/env python3
# Checks that each Type.Member the 013/012 callers use (per shared/gaps/VIPCardLibrary-members.txt)
# for the classes of area Sys is declared in VIPCardLibrary or in the framework bases it inherits.
# Prints the leftovers. Run from the worktree root.
import re, glob, os
ROOT = os.getcwd()
MINE = ['CSysLogTbl','CSearchCtlValuesTbl','CSearchDetailTbl','CSearchHeaderTbl','CSortDetailTbl','CSortHeaderTbl',
 'CSysTableTbl','CSysFieldTbl','CHelpInfoTbl','CHardwareSettingTbl','CTemplateFileTbl','CProgramTaskTbl',
 'CProgramTaskTypeTbl','frmCoreParameter','CMsgSender','CMsgTemplateTbl','CMsgSettingTbl','CMsgSupplierBase',
 'CMsgSupplierCreator','CMsgCostTbl','CMsgReturn','CMsgSendHeaderTbl','CWorkerTbl','CWKTypeTbl',
 'CEmployeeConsumeMentionTbl','CEmployeeStoreValMentionTbl','CEmployeeSaleCardMentionTbl',
 'CEmployeeCountConsumeMentionTbl','CWorkerMentionHeaderEnquiry','CWorkerMentionTotalByMonthEnquiry',
 'CAutoTasksTimeTbl','CLoginHistoryTbl','CLoginTbl','CIniTable','CGrid_ControlTable','CCompanyInfoTable',
 'CUserTbl','CUGroupTbl']
src = ''
for f in glob.glob('016_VIPCardLibrary/src/**/*.vb', recursive=True) + glob.glob('003_lbDataAccessHelperlbnDataAccess/src/**/*.vb', recursive=True) + glob.glob('stubs/aSys_*.vb'):
    src += open(f, encoding='utf-8-sig').read() + '\n'
decl = set(re.findall(r'(?:Function|Sub|Property|Event|Class|Enum)\s+(?:\[)?(\w+)', src))
decl |= set(re.findall(r'^\s*(?:Public|Friend|Protected)\s+(?:Shared\s+|ReadOnly\s+|WithEvents\s+)*(\w+)\s+As\b', src, re.M))
left = []
for line in open('/work/shared/gaps/VIPCardLibrary-members.txt', encoding='utf-8'):
    m = re.match(r'\s+([\w.]+) \(\d+\): (.*)', line)
    if not m or 'pseudo(' in line: continue
    path = m.group(1).split('.')
    if path[0] not in MINE: continue
    for mem in re.findall(r'(\w+)(?:\(\))?\[\d+\]', m.group(2)):
        if mem not in decl: left.append(m.group(1) + '.' + mem)
    if not re.search(r'Class\s+' + path[-1] + r'\b', src): left.append(m.group(1) + ' (class)')
print('\n'.join(left) if left else 'none left')
