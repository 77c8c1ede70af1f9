#!/usr/bin/env bash
# The README's example: makes the log folders the monitor reads, with a few logs, for a run of
#   MONO_IOMAP=all xvfb-run -a mono 001_jnReportRunnerMonitorDebugger/src/bin/Debug/net48/jnReportRunnerMonitorDebugger.exe
# The window works its folders out from its own folder and the hidden path strings (tokens such as "s10815"):
# <folder holding bin>/s10815/s10832/s10863s10882 holds the batch logs (one folder a run, and 12, 13, 14 for the File, Mail
# and SQL rule logs, *.ei), <...>/s10863s10935 the viewer logs (*.viewer), <...>s10990 and s11059 are watched.
# usage: bash 001_jnReportRunnerMonitorDebugger/example-logs.sh [folder of the exe]
bin=$(cd "${1:-$(dirname "$0")/src/bin/Debug/net48}" && pwd); base="$(dirname "${bin}s10795")/s10815/s10832"
batch="$base/s10863s10882"; viewer="$base/s10863s10935"
mkdir -p "$batch/12" "$batch/13" "$batch/14" "$viewer" "$base/s10863s10990" "$base/s10863s11059"
today=$(date +%Y-%m-%d); yday=$(date -d yesterday +%Y-%m-%d)
mkdir -p "$batch/$today 0930 Nightly" "$batch/$today 1400 Sales" "$batch/$yday 0930 Nightly"
echo "Nightly ran" > "$batch/$today 0930 Nightly/Nightly.txt"; echo x > "$batch/$today 0930 Nightly/Nightly.rar"
echo "Sales ran" > "$batch/$today 1400 Sales/Sales.txt"
echo "Nightly ran" > "$batch/$yday 0930 Nightly/Nightly.txt"
touch -d "$yday 09:30" "$batch/$yday 0930 Nightly/Nightly.txt" "$batch/$yday 0930 Nightly"
echo 0 > "$batch/12/Orders.ei"; printf 'checked the inbox\n3\n' > "$batch/13/Inbox.ei"; echo timeout > "$batch/14/Stock.ei"
for f in Sales_Event_001 Sales_Event_001_Event_002 Event_001 Payroll; do echo viewed > "$viewer/$f.viewer"; done
echo "$batch"
