#!/bin/sh
# プリンタの代替（スタブ）。CUPS が動いていなければ起動し、既定のプリンタが無ければ
# PDF プリンタ（cups-pdf）を作って既定にする。印刷したページは ~/PDF に PDF で出る。
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    cupsd
    for i in 1 2 3 4 5 6 7 8 9 10; do
        lpstat -r 2>/dev/null | grep -q "is running" && break
        sleep 1
    done
fi
if ! lpstat -d 2>/dev/null | grep -q "destination:"; then
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d PDF
fi
