"[program]=TQ Defiler.NET"
"[file]=http://www.updates.example/apps/tqdefiler/TQDefilerNET.tmp=TQDefilerNET.exe"
"[file]=http://www.updates.example/apps/tqdefiler/Changes.tmp=Changes.txt"
