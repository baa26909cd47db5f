#!/usr/bin/env bash
# Starts, when not running yet, the local services that stand in for what the program talks to
# on Windows. Sourced by start.sh and tests/run.sh.

# Windows Installer: Mono looks for the Windows system folder's msiexec.exe at /msiexec.exe (that
# folder is "" under Mono), so the stand-in is linked there.
ln -sf "$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)/bin/msiexec.exe" /msiexec.exe 2>/dev/null

# SMTP: the program sends through SmtpClient(<domain of the sender's address>) on port 25, so a
# sender address at localhost reaches this server (Debian's python3-aiosmtpd). It keeps each mail
# it receives as a file in the Maildir $ELROREN_MAILDIR (its new/ folder).
export ELROREN_MAILDIR="${ELROREN_MAILDIR:-$HOME/elroren-mail}"
if ! (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null; then
    mkdir -p "$ELROREN_MAILDIR/tmp" "$ELROREN_MAILDIR/new" "$ELROREN_MAILDIR/cur"
    nohup /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox "$ELROREN_MAILDIR" \
        >/dev/null 2>&1 &
    for _ in 1 2 3 4 5 6 7 8 9 10; do (exec 3<>/dev/tcp/127.0.0.1/25) 2>/dev/null && break; sleep 0.5; done
fi

# Printing: Debian's CUPS with its PDF printer (cups-pdf), named PDF, which writes each job it
# prints as a PDF file in the printing user's ~/PDF folder.
if ! (exec 3<>/dev/tcp/127.0.0.1/631) 2>/dev/null; then
    cupsd
    for _ in 1 2 3 4 5 6 7 8 9 10; do (exec 3<>/dev/tcp/127.0.0.1/631) 2>/dev/null && break; sleep 0.5; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
