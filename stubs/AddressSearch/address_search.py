#!/usr/bin/env python3
# Stand-in for the road-name address-search services that BELNOZO.WebServiceClientLibrary
# (ZipCodeServiceBridge) calls: the public road-name address search open API and the postal-code
# fallback service. It answers on 127.0.0.1 from its own small address file (addresses.tsv:
# 우편번호, 시도, 도로명주소, 지번주소, 건물명), searched by keyword, region and page.
#
#   python3 stubs/AddressSearch/address_search.py [--port 18093] [--data addresses.tsv]
#
#   GET /addrLinkApi.do?keyword=&region=&currentPage=&countPerPage=   road-name search, paged
#   GET /zipcode/search?searchType=0|1|2&keyword=&region=             postal search (0 동+지번,
#                                                                    1 도로명+건물번호, 2 동+건물명)
#   GET /zipcode/road?keyword=&region=                               road-name rows
#   GET /zipcode/roadcount?keyword=&region=                          road-name hit count only
# Every answer is UTF-8 XML: <results><common><errorCode/><errorMessage/><totalCount/>
# <currentPage/><countPerPage/></common><juso><zipNo/><roadAddr/><jibunAddr/><siNm/><bdNm/></juso>…
# errorCode "0" is normal. A region of "" or "모두" means every region.
import argparse
import csv
import os
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlparse, parse_qs
from xml.sax.saxutils import escape

ROWS = []


def load(path):
    with open(path, encoding="utf-8", newline="") as f:
        return [r for r in csv.DictReader(f, delimiter="\t")]


def matches(text, keyword):
    return all(token in text for token in keyword.split())


def search(keyword, region, fields):
    region = region.strip()
    return [r for r in ROWS
            if (region in ("", "모두") or r["시도"] == region)
            and matches(" ".join(r[f] for f in fields), keyword)]


def answer(code, message, rows, total=None, page=1, per_page=0):
    out = ["<?xml version=\"1.0\" encoding=\"UTF-8\"?><results><common>",
           "<errorCode>%s</errorCode><errorMessage>%s</errorMessage>" % (code, escape(message)),
           "<totalCount>%d</totalCount>" % (len(rows) if total is None else total),
           "<currentPage>%d</currentPage><countPerPage>%d</countPerPage></common>" % (page, per_page)]
    for r in rows:
        out.append("<juso><zipNo>%s</zipNo><roadAddr>%s</roadAddr><jibunAddr>%s</jibunAddr>"
                   "<siNm>%s</siNm><bdNm>%s</bdNm></juso>"
                   % tuple(escape(r[k]) for k in ("우편번호", "도로명주소", "지번주소", "시도", "건물명")))
    out.append("</results>")
    return "".join(out)


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlparse(self.path)
        q = {k: v[0] for k, v in parse_qs(url.query, keep_blank_values=True).items()}
        keyword = q.get("keyword", "").strip()
        region = q.get("region", "")
        if url.path == "/addrLinkApi.do":
            try:
                page = int(q.get("currentPage", "1"))
                per_page = int(q.get("countPerPage", "10"))
            except ValueError:
                page, per_page = 0, 0
            if keyword == "":
                body = answer("E0005", "검색어가 입력되지 않았습니다.", [])
            elif page < 1 or per_page < 1:
                body = answer("E0014", "페이지 정보가 올바르지 않습니다.", [])
            else:
                hits = search(keyword, region, ("도로명주소", "지번주소", "건물명"))
                start = (page - 1) * per_page
                body = answer("0", "정상", hits[start:start + per_page], len(hits), page, per_page)
        elif url.path == "/zipcode/search":
            fields = {"0": ("지번주소",), "1": ("도로명주소",), "2": ("지번주소", "건물명")}.get(q.get("searchType"))
            if fields is None:
                body = answer("E0001", "검색 구분이 올바르지 않습니다.", [])
            else:
                hits = search(keyword, region, fields) if keyword else []
                body = answer("0", "정상", sorted(hits, key=lambda r: r["지번주소"]))
        elif url.path in ("/zipcode/road", "/zipcode/roadcount"):
            hits = search(keyword, region, ("도로명주소",)) if keyword else []
            body = answer("0", "정상", [] if url.path.endswith("count") else hits, len(hits))
        else:
            self.send_error(404)
            return
        data = body.encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, fmt, *args):
        sys.stderr.write("address-search: %s\n" % (fmt % args))


def main():
    p = argparse.ArgumentParser(description="address-search service stand-in")
    p.add_argument("--port", type=int, default=18093)
    p.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "addresses.tsv"))
    a = p.parse_args()
    ROWS.extend(load(a.data))
    server = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    print("address-search stand-in on 127.0.0.1:%d (%d addresses)" % (a.port, len(ROWS)), flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
