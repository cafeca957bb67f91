#!/usr/bin/env bash
# Makes sure the receipt-printer queue TM-T88V exists in CUPS (Debian's cups), which is where Mono
# reads PrinterSettings.InstalledPrinters from. The job's bytes themselves go through the winspool
# stand-in (stubs/native/winspool.c), not through CUPS.
# A cupsd left as a zombie still matches pgrep, so ask the scheduler itself whether it answers.
lpstat -r 2>/dev/null | grep -q "is running" || cupsd
for i in $(seq 1 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
lpstat -p TM-T88V >/dev/null 2>&1 || lpadmin -p TM-T88V -E -v file:///dev/null
