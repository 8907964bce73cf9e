#!/usr/bin/env python3
# Writes a sample folder for the update-site stand-in (update_site.py), for tries by hand:
#   sugaVersion.txt      the fee-schedule version, e.g. 2024.04.01
#   sugaFiles.zip        InsuPx.mdf/.ldf and Holiday.mdf/.ldf made by the SQL Server stand-in's init from db/,
#                        InsuPx's VERSION row set to the same date as "(yymmdd배포)"
#   OKNetAdminVersion.txt and OKNetAdminSetup.exe (the installer stand-in, built from OKNetAdminSetup/)
#   python3 stubs/UpdateSite/make_sample.py --root <folder> [--suga 2024.04.01] [--admin 1.00.01]
import argparse, os, shutil, sqlite3, subprocess, tempfile, zipfile

repo = os.path.abspath(os.path.join(os.path.dirname(__file__), "..", ".."))
parser = argparse.ArgumentParser()
parser.add_argument("--root", required=True)
parser.add_argument("--suga", default="2024.04.01")
parser.add_argument("--admin", default="1.00.01")
args = parser.parse_args()
os.makedirs(args.root, exist_ok=True)

data = tempfile.mkdtemp(prefix="sugasample-")
subprocess.run(["dotnet", os.path.join(repo, "stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"), "init",
                "--data", data, "--schema", os.path.join(repo, "db")], check=True, stdout=subprocess.DEVNULL)
with sqlite3.connect(os.path.join(data, "InsuPx.mdf")) as db:
    db.execute("UPDATE VERSION SET VERSION = ?", ("(%s배포)" % args.suga.replace(".", "")[2:],))
with zipfile.ZipFile(os.path.join(args.root, "sugaFiles.zip"), "w", zipfile.ZIP_DEFLATED) as z:
    for name in ("InsuPx.mdf", "InsuPx.ldf", "Holiday.mdf", "Holiday.ldf"):
        z.write(os.path.join(data, name), name)
shutil.rmtree(data)
with open(os.path.join(args.root, "sugaVersion.txt"), "w") as f:
    f.write(args.suga)
with open(os.path.join(args.root, "OKNetAdminVersion.txt"), "w") as f:
    f.write(args.admin)
shutil.copy(os.path.join(repo, "stubs/UpdateSite/OKNetAdminSetup/bin/Debug/net48/OKNetAdminSetup.exe"), args.root)
print("sample update site in", args.root)
