#!/usr/bin/env python3
"""Stand-in for the suite's web server and FTP server (the PHP scripts under gserverurl, the file downloads and
the FTP uploads the programs make), written from the programs' own calls.

HTTP: every POST/GET to <anything>/<script>.php is answered by the script's handler below (field `op` picks the
operation); any other GET is a file of the files folder (DATA/files), which is also the FTP root, so what a
program uploads by FTP it can download by HTTP. Data (accounts, candidates, classes, exams, categories, questions,
schedules, results, ...) is stored in DATA/server.db (sqlite3). Mail the real server would send goes to
DATA/outbox.txt. The licence/activation side refuses every key: no key or profile file is ever served.

    server.py serve [--http 80] [--https 443] [--ftp 21]         (start.sh runs this)
    server.py add-account EMAIL PASSWORD [admin|author|supervisor] [ADMIN-EMAIL]
    server.py add-schedule ADMINID EXAM CLASS SECTION GROUP TYPE START END   (dates yyyy-mm-dd HH:MM)
"""
import os, sys, re, json, sqlite3, threading, time, datetime, random, html, shutil, zipfile, ssl
import urllib.parse
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

HERE = os.path.dirname(os.path.abspath(__file__))
DATA = os.environ.get("SUITE_SERVER_DATA", os.path.join(HERE, "data"))
FILES = os.path.join(DATA, "files")
ROOT = "Laasdemo"  # the folder of gserverurl (settings/*.inc) and of the FTP root the programs name
FTP_USER, FTP_PASS = "laasdemo", "laasdemo-ftp"

SCHEMA = """
create table if not exists account(id integer primary key, email text, pwd text, role text, fname text, lname text,
  name text, adminid integer default 0, activated integer default 1, remember integer default 0, type text,
  ptype text, regdate text, orderid text, examiner text, dlink text);
create table if not exists candidate(id integer primary key, adminid integer, owner integer, name text, email text,
  pwd text, userid text, profpic text, class text, grp text, section text);
create table if not exists klass(id integer primary key, owner integer, name text);
create table if not exists section(id integer primary key, owner integer, klass text, name text);
create table if not exists subsection(id integer primary key, owner integer, klass text, section text, name text);
create table if not exists candlink(owner integer, candid integer, klass text, section text, subsection text, typeid text);
create table if not exists exam(id integer primary key, owner integer, name text, number text, authname text,
  type text, config text, link text);
create table if not exists examlink(owner integer, exam text, klass text, section text, subsection text,
  subtest text, typeid text);
create table if not exists category(id integer primary key, owner integer, exam text, name text, min text,
  pass text, must text);
create table if not exists subcategory(id integer primary key, owner integer, exam text, category text, name text,
  min text, pass text, must text);
create table if not exists question(owner integer, exam text, qid integer, qtype text, subqtype text, catid text,
  subcatid text, difflevel text, grade text, qname text, expln text, exhibit text, answers text);
create table if not exists schedule(id integer primary key, adminid text, exam text, klass text, section text,
  grp text, type text, start text, finish text);
create table if not exists result(id integer primary key, adminid text, fields text, at text);
create table if not exists session(id integer primary key, adminid text, studentid text, fields text, at text);
create table if not exists login(adminid text, email text, host text, ip text, at text);
create table if not exists supervisor(owner integer, supid integer, exam text);
"""

_lock = threading.RLock()
_db = None


def db():
    global _db
    if _db is None:
        os.makedirs(FILES, exist_ok=True)
        _db = sqlite3.connect(os.path.join(DATA, "server.db"), check_same_thread=False, isolation_level=None)
        _db.row_factory = sqlite3.Row
        _db.executescript(SCHEMA)
    return _db


def q(sql, *args):
    with _lock:
        return db().execute(sql, args).fetchall()


def q1(sql, *args):
    rows = q(sql, *args)
    return rows[0] if rows else None


def mail(to, subject, body):
    """The real server mails; here the mail is appended to DATA/outbox.txt."""
    with _lock, open(os.path.join(DATA, "outbox.txt"), "a", encoding="utf-8") as f:
        f.write("%s\nTo: %s\nSubject: %s\n\n%s\n\n" % (datetime.datetime.now().isoformat(" ", "seconds"), to,
                                                      subject, body))


def parse_form(raw):
    """The programs post `&a=1&b=2` mostly without URL encoding; PHP decodes every body the same way."""
    out = {}
    for part in raw.split("&"):
        if not part:
            continue
        k, _, v = part.partition("=")
        out[urllib.parse.unquote_plus(k)] = urllib.parse.unquote_plus(v)
    return out


def user_dir(owner, exam=None):
    """HTTP gserverurl/User<id>[_<exam>]/ and FTP <root>/User<id>[_<exam>]/ are one folder."""
    name = "User%s" % owner + ("_%s" % exam if exam else "")
    path = os.path.join(FILES, ROOT, name)
    os.makedirs(path, exist_ok=True)
    return path


def xml_table(root, row, rows):
    """A DataSet-style XML file (<root><row><Col>v</Col>...</row></root>) as DataSet.ReadXml reads it."""
    out = ['<?xml version="1.0" standalone="yes"?>', "<%s>" % root]
    for r in rows:
        out.append("  <%s>" % row)
        for k, v in r.items():
            out.append("    <%s>%s</%s>" % (k, html.escape("" if v is None else str(v), False), k))
        out.append("  </%s>" % row)
    out.append("</%s>" % root)
    return "\n".join(out) + "\n"


def write_file(path, text):
    with open(path, "w", encoding="utf-8") as f:
        f.write(text)


HANDLERS = {}


def op(script, *ops):
    def deco(fn):
        for o in ops or ("",):
            HANDLERS[(script.lower(), str(o))] = fn
        return fn
    return deco


# ---------------------------------------------------------------- accounts, login, trial registration

def account(email, role):
    return q1("select * from account where lower(email)=lower(?) and role=? order by id", email or "", role)


def add_account(email, pwd, role="admin", admin_email=None, **extra):
    if account(email, role):
        return None
    adminid = 0
    if admin_email:
        adm = account(admin_email, "admin")
        adminid = adm["id"] if adm else 0
    cols = dict(email=email, pwd=pwd, role=role, adminid=adminid, regdate=datetime.date.today().isoformat())
    cols.update({k: v for k, v in extra.items() if v is not None})
    with _lock:
        cur = db().execute("insert into account(%s) values(%s)" % (",".join(cols), ",".join("?" * len(cols))),
                           tuple(cols.values()))
        return cur.lastrowid


def check_login(email, pwd, role):
    """0 = wrong e-mail or password, 1 = ok, 2 = account not activated."""
    a = account(email, role)
    if not a or a["pwd"] != pwd:
        return "0"
    return "1" if a["activated"] else "2"


@op("desktop_login.php", 2)
def login_admin(f):
    return check_login(f.get("uemail"), f.get("pwd"), "admin")


@op("desktop_login.php", 4)
def login_author(f):
    return check_login(f.get("uemail"), f.get("pwd"), "supervisor" if f.get("type") == "sup" else "author")


@op("desktop_login.php", 11)
def login_fetch_password(f):
    a = account(f.get("uemail"), "admin")
    return a["pwd"] if a else ""


@op("desktop_login_standard.php", 1)
def std_email_registered(f):
    return "1" if account(f.get("uemail"), "admin") else "0"


@op("desktop_login_standard.php", 2, 4)
def std_register(f):
    """Trial (op 4) / licensed (op 2) sign-up: creates the admin account and mails its password.
    Replies P1 = already registered, P3 = registered (op 4); 1 = details mailed (op 2)."""
    email = f.get("uemail", "")
    if account(email, "admin"):
        return "P1" if f.get("op") == "4" else "0"
    name = f.get("name") or ("%s %s" % (f.get("fname", ""), f.get("lname", ""))).strip()
    add_account(email, f.get("pwd", ""), "admin", fname=f.get("fname"), lname=f.get("lname"), name=name,
                type=f.get("type"), ptype=f.get("ptype"), orderid=f.get("orderid"), dlink=f.get("dlink"))
    mail(email, "Your login details", "E-mail: %s\nPassword: %s\nServer: %s" % (email, f.get("pwd"), f.get("dlink")))
    return "P3" if f.get("op") == "4" else "1"


@op("resend-activation.php")
def resend_activation(f):
    a = account(f.get("uemail"), "admin") or account(f.get("uemail"), "author")
    if not a:
        return "2"
    mail(a["email"], "Activate your account", "Your account %s is active." % a["email"])
    return "1"


@op("desktop_forgotpasswordauth.php")
def forgot_password_auth(f):
    role = {"sup": "supervisor", "auth": "author"}.get(f.get("type"), "admin")
    a = account(f.get("uemail"), role)
    if not a:
        return "0"
    mail(a["email"], "Your password", "Password: %s" % a["pwd"])
    return "1"


# ---------------------------------------------------------------- HTTP

class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def log_message(self, fmt, *args):
        if os.environ.get("SUITE_SERVER_LOG"):
            sys.stderr.write("%s %s\n" % (self.address_string(), fmt % args))

    def send(self, code, body, ctype="text/plain; charset=utf-8"):
        if isinstance(body, str):
            body = body.encode("utf-8")
        self.send_response(code)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        if self.command != "HEAD":
            self.wfile.write(body)

    def do_POST(self):
        n = int(self.headers.get("Content-Length") or 0)
        raw = self.rfile.read(n).decode("utf-8", "replace") if n else ""
        self.dispatch(raw)

    def do_GET(self):
        self.dispatch(None)

    do_HEAD = do_GET

    def dispatch(self, body):
        url = urllib.parse.urlsplit(self.path)
        path = urllib.parse.unquote(url.path)
        script = path.rsplit("/", 1)[-1].lower()
        if script.endswith(".php"):
            form = parse_form(url.query)
            if body:
                form.update(parse_form(body))
            fn = HANDLERS.get((script, form.get("op", ""))) or HANDLERS.get((script, ""))
            if fn is None:
                return self.send(404, "no such script/op: %s op=%s" % (script, form.get("op")))
            try:
                reply = fn(form)
            except Exception as e:  # the caller sees a server error, as with a failing script
                import traceback
                traceback.print_exc()
                return self.send(500, str(e))
            return self.send(200, "" if reply is None else str(reply))
        host = (self.headers.get("Host") or "").split(":")[0].lower()
        if host == "www.google.com":  # the programs' connectivity probe
            return self.send(200, "<html><body>ok</body></html>", "text/html")
        full = os.path.normpath(os.path.join(FILES, path.lstrip("/")))
        if not full.startswith(FILES) or not os.path.isfile(full):
            return self.send(404, "Not Found")
        with open(full, "rb") as fh:
            data = fh.read()
        ctype = "text/xml" if full.lower().endswith(".xml") else "application/octet-stream"
        self.send(200, data, ctype)


def serve(http_port=80, https_port=443, ftp_port=21, tls_dir=None):
    db()
    os.makedirs(os.path.join(FILES, ROOT), exist_ok=True)
    servers = [ThreadingHTTPServer(("127.0.0.1", http_port), Handler)]
    if https_port and tls_dir and os.path.exists(os.path.join(tls_dir, "server.pem")):
        s = ThreadingHTTPServer(("127.0.0.1", https_port), Handler)
        ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
        ctx.load_cert_chain(os.path.join(tls_dir, "server.pem"), os.path.join(tls_dir, "server.key"))
        s.socket = ctx.wrap_socket(s.socket, server_side=True)
        servers.append(s)
    for s in servers:
        threading.Thread(target=s.serve_forever, daemon=True).start()
    if ftp_port:
        from pyftpdlib.authorizers import DummyAuthorizer
        from pyftpdlib.handlers import FTPHandler
        from pyftpdlib.servers import FTPServer
        auth = DummyAuthorizer()
        auth.add_user(FTP_USER, FTP_PASS, FILES, perm="elradfmwMT")
        # 009's frmexamgrouplink checks files by FTP with the account named in its code: read-only here.
        auth.add_user("FTP_USER_PLACEHOLDER", "FTP_PASSWORD_PLACEHOLDER", FILES, perm="elr")
        FTPHandler.authorizer = auth
        FTPHandler.passive_ports = range(30000, 30100)
        ftp = FTPServer(("127.0.0.1", ftp_port), FTPHandler)
        print("server stand-in: http %s https %s ftp %s, data %s" % (http_port, https_port, ftp_port, DATA),
              flush=True)
        ftp.serve_forever()
    else:
        print("server stand-in: http %s https %s, data %s" % (http_port, https_port, DATA), flush=True)
        while True:
            time.sleep(3600)


def main(argv):
    if len(argv) > 1 and argv[1] == "add-account":
        email, pwd = argv[2], argv[3]
        role = argv[4] if len(argv) > 4 else "admin"
        new = add_account(email, pwd, role, argv[5] if len(argv) > 5 else None)
        print("added id %s" % new if new else "exists")
        return
    if len(argv) > 1 and argv[1] == "add-schedule":
        a = argv[2:10]
        q("insert into schedule(adminid,exam,klass,section,grp,type,start,finish) values(?,?,?,?,?,?,?,?)", *a)
        print("added")
        return
    opts = {"--http": 80, "--https": 443, "--ftp": 21}
    args = argv[2:] if len(argv) > 1 and argv[1] == "serve" else argv[1:]
    tls = None
    for i in range(0, len(args) - 1, 2):
        if args[i] == "--tls":
            tls = args[i + 1]
        else:
            opts[args[i]] = int(args[i + 1])
    serve(opts["--http"], opts["--https"], opts["--ftp"], tls)


if __name__ == "__main__":
    main(sys.argv)
