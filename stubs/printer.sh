#!/bin/sh
# Starts Debian's CUPS with the cups-pdf queue as the default printer (printed pages land as PDF
# files in ~/PDF, or /var/spool/cups-pdf/ANONYMOUS for jobs without a user).
cupsctl >/dev/null 2>&1 || { (cupsd || /usr/sbin/cupsd) 2>/dev/null; sleep 2; }
queue=$(lpstat -v 2>/dev/null | sed -n 's/^device for \([^:]*\): cups-pdf.*/\1/p' | head -n 1)
if [ -z "$queue" ]; then
	queue=PDF
	lpadmin -p "$queue" -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null ||
		lpadmin -p "$queue" -E -v cups-pdf:/ -m everywhere 2>/dev/null ||
		lpadmin -p "$queue" -E -v cups-pdf:/
fi
lpadmin -d "$queue"
