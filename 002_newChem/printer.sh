# Brings up Debian's cups with the cups-pdf printer "PDF" as the default printer (not our code:
# a printer is a device). A printed job lands as a PDF in $HOME/PDF. Sourced by run.sh and tests/run.sh.
if ! lpstat -r 2>/dev/null | grep -q "^scheduler is running"; then
    cupsd
    for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "^scheduler is running" && break; sleep 0.2; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpoptions -d PDF >/dev/null
