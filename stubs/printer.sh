#!/bin/sh
# プリンタの代替（スタブ）。CUPS が動いていなければ起動し、既定のプリンタが無ければ（または既定がこの PDF
# プリンタなら）PDF プリンタ（cups-pdf）を作って既定にする。印刷したページは ~/PDF に PDF で出る。
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    cupsd
    for i in 1 2 3 4 5 6 7 8 9 10; do
        lpstat -r 2>/dev/null | grep -q "is running" && break
        sleep 1
    done
fi
if ! lpstat -d 2>/dev/null | grep -q "destination:" || lpstat -d | grep -q "destination: PDF$"; then
    # Mono の PostScript は pstops を通さずそのまま cups-pdf に渡す（pstops の横向きの回転は 2 ページ目から絵を切る）
    sed 's|^\*% cupsFilter:.*|*cupsFilter: "application/postscript 0 -"|' /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd > /tmp/picmng-pdf.ppd
    lpadmin -p PDF -E -v cups-pdf:/ -P /tmp/picmng-pdf.ppd
    lpadmin -d PDF
fi
