#!/usr/bin/env python3
# Checks each Type.Member the 013/012 callers use (shared/gaps/VIPCardLibrary-members.txt) for the
# classes of area Sys against the built library (tests/bin/VIPCardLibrary.dll after tests/run.sh):
# its members are listed by reflection (inherited ones included) through mono's csharp tool.
# Prints the leftovers. Run from the worktree root.
import re, subprocess
MINE = ['CSysLogTbl','CSearchCtlValuesTbl','CSearchDetailTbl','CSearchHeaderTbl','CSortDetailTbl','CSortHeaderTbl',
 'CSysTableTbl','CSysFieldTbl','CHelpInfoTbl','CHardwareSettingTbl','CTemplateFileTbl','CProgramTaskTbl',
 'CProgramTaskTypeTbl','frmCoreParameter','CMsgSender','CMsgTemplateTbl','CMsgSettingTbl','CMsgSupplierBase',
 'CMsgSupplierCreator','CMsgCostTbl','CMsgReturn','CMsgSendHeaderTbl','CWorkerTbl','CWKTypeTbl',
 'CEmployeeConsumeMentionTbl','CEmployeeStoreValMentionTbl','CEmployeeSaleCardMentionTbl',
 'CEmployeeCountConsumeMentionTbl','CWorkerMentionHeaderEnquiry','CWorkerMentionTotalByMonthEnquiry',
 'CAutoTasksTimeTbl','CLoginHistoryTbl','CLoginTbl','CIniTable','CGrid_ControlTable','CCompanyInfoTable',
 'CUserTbl','CUGroupTbl']
DUMP = ('var asm = System.Reflection.Assembly.LoadFrom("VIPCardLibrary.dll"); System.Type[] ts; '
        'try { ts = asm.GetTypes(); } catch (System.Reflection.ReflectionTypeLoadException e) { ts = System.Linq.Enumerable.ToArray(System.Linq.Enumerable.Where(e.Types, t => t != null)); } '
        'foreach (var t in ts) { try { foreach (var m in t.GetMembers((System.Reflection.BindingFlags)124)) '
        'System.Console.WriteLine(t.FullName.Replace("+", ".") + "\\t" + m.Name); } catch {} }')
out = subprocess.run(['csharp', '-e', DUMP], cwd='tests/bin', capture_output=True, text=True).stdout
members = {}
for line in out.splitlines():
    p = line.split('\t')
    if len(p) == 2:
        members.setdefault(p[0], set()).add(p[1].split(' ')[0])
left = []
for line in open('/work/shared/gaps/VIPCardLibrary-members.txt', encoding='utf-8'):
    m = re.match(r'\s+([\w.]+) \(\d+\): (.*)', line)
    if not m or 'pseudo(' in line or m.group(1).split('.')[0] not in MINE: continue
    types = [t for t in members if t.endswith('.' + m.group(1))]
    if not types:
        left.append(m.group(1) + ' (class)'); continue
    for mem in re.findall(r'(\w+)(?:\(\))?\[\d+\]', m.group(2)):
        if not any(mem in members[t] or ('get_' + mem) in members[t] for t in types): left.append(m.group(1) + '.' + mem)
print('\n'.join(left) if left else 'none left')
