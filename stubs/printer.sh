#!/bin/bash
# Stand-in for the store's printer: CUPS with a cups-pdf queue "PDF" as the default printer.
# Printed pages land as PDF files in the printing user's ~/PDF.
running() { lpstat -r 2>/dev/null | grep -q "is running"; }
running || cupsd
for i in $(seq 20); do running && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_noopt.ppd
lpadmin -d PDF
