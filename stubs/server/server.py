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
    server.py add-schedule ADMINID EXAM CLASS SECTION GROUP TYPE START END   (dates yyyy-mm-dd HH:MM; TYPE Online,
        PPE or Lesson; CLASS "" = the download window of the exam's package). No program of the suite writes
        schedules (the real server's web panel did), so this command stands in for that panel.
"""
import os, sys, re, json, sqlite3, threading, time, datetime, html, shutil, zipfile, ssl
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
create table if not exists authorexam(owner integer, authid integer, exam text);
create table if not exists notes(id integer primary key, owner integer, subject text, title text, content text);
create table if not exists noteclass(owner integer, title text, klass text);
create table if not exists subtest(id integer primary key, owner integer, exam text, name text, noofques text);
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
    adminid = extra.pop("adminid", 0)
    if admin_email:
        adm = account(admin_email, "admin")
        adminid = adm["id"] if adm else 0
    if q1("select 1 from account where lower(email)=lower(?) and role=? and (role='admin' or adminid=?)",
          email, role, adminid):
        return None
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


# ---------------------------------------------------------------- owners, exams (AuthorCreatedb, PaperExamScripts)

def acc_by_id(i):
    try:
        return q1("select * from account where id=?", int(i))
    except (TypeError, ValueError):
        return None


def owner(f, key="candidateid"):
    """The account whose data a call works on: candidateid is the admin's id, or an author's id (as=2), whose
    data is its admin's (the User<adminid> folders the programs read)."""
    a = acc_by_id(f.get(key))
    if a is None:
        return None
    return a["adminid"] if a["role"] in ("author", "supervisor") and a["adminid"] else a["id"]


def by_whom(f):
    a = acc_by_id(f.get("candidateid"))
    if a is None:
        return "NA"
    return ("Author#%s" if a["role"] == "author" else "Admin#%s") % a["id"]


def exam_row(own, name, etype=None):
    if etype:
        return q1("select * from exam where owner=? and name=? and type=?", own, name or "", etype)
    return q1("select * from exam where owner=? and name=?", own, name or "")


def hash_list(items):
    return "".join("%s#" % i for i in items)


def create_exam(f, etype):
    own = owner(f)
    if own is None:
        return "3"
    name = (f.get("examname") or "").strip()
    if exam_row(own, name):
        return "1"
    q("insert into exam(owner,name,number,authname,type) values(?,?,?,?,?)", own, name,
      f.get("examnumber") or "0", f.get("authname", ""), etype)
    write_adminconfig(own, name)
    return "2"


def rename_exam(f, etype):
    own = owner(f)
    if own is None:
        return "5"
    old, new = f.get("examname", ""), (f.get("examnamenew") or f.get("examname", "")).strip()
    if new != old and exam_row(own, new):
        return "1"
    q("update exam set name=?, number=?, authname=? where owner=? and name=? and type=?", new,
      f.get("examnumber") or "0", f.get("authname", ""), own, old, etype)
    if new != old:
        for t in ("examlink", "category", "subcategory", "question"):
            q("update %s set exam=? where owner=? and exam=?" % t, new, own, old)
        src, dst = os.path.join(FILES, ROOT, "User%s_%s" % (own, old)), os.path.join(FILES, ROOT, "User%s_%s" % (own, new))
        if os.path.isdir(src) and not os.path.exists(dst):
            os.rename(src, dst)
    write_adminconfig(own, new)
    write_review(own, new)
    return "4"


def delete_exam(f, etype):
    own = owner(f)
    if own is None or not exam_row(own, f.get("examname"), etype):
        return "1"
    name = f.get("examname")
    q("delete from exam where owner=? and name=? and type=?", own, name, etype)
    for t in ("examlink", "category", "subcategory", "question"):
        q("delete from %s where owner=? and exam=?" % t, own, name)
    shutil.rmtree(os.path.join(FILES, ROOT, "User%s_%s" % (own, name)), ignore_errors=True)
    return "4"


@op("AuthorCreatedb.php", 1)
def cdb_create(f):
    return create_exam(f, "Online")


@op("PaperExamScripts.php", 1)
def ppe_create(f):
    return create_exam(f, "PPE")


@op("AuthorCreatedb.php", 2)
def cdb_list(f):
    """names#..#*authors#..#*numbers#..#   ("1" = no such account, "2" = no exams)"""
    own = owner(f)
    if own is None:
        return "1"
    sql, args = "select * from exam where owner=?", [own]
    if f.get("examtype"):
        sql += " and type=?"
        args.append(f["examtype"])
    rows = q(sql + " order by id", *args)
    if not rows:
        return "2"
    return "*".join(hash_list(r[k] for r in rows) for k in ("name", "authname", "number"))


@op("AuthorCreatedb.php", 3)
def cdb_delete(f):
    return delete_exam(f, "Online")


@op("PaperExamScripts.php", 2)
def ppe_delete(f):
    return delete_exam(f, "PPE")


@op("AuthorCreatedb.php", 4)
def cdb_rename(f):
    return rename_exam(f, "Online")


@op("PaperExamScripts.php", 3)
def ppe_rename(f):
    return rename_exam(f, "PPE")


@op("AuthorCreatedb.php", 5)
def cdb_adminid(f):
    a = account(f.get("uemail"), "admin")
    return str(a["id"]) if a else "0"


@op("AuthorCreatedb.php", 6)
def cdb_authorid(f):
    a = account(f.get("uemail"), "author")
    return str(a["id"]) if a else "0"


def display_name(a):
    n = (a["name"] or "").strip() or ("%s %s" % (a["fname"] or "", a["lname"] or "")).strip()
    return n or a["email"]


@op("AuthorCreatedb.php", 7)
def cdb_adminname(f):
    a = acc_by_id(f.get("adminid"))
    return display_name(a) if a else "No Record Found"


@op("AuthorCreatedb.php", 8)
def cdb_authname(f):
    a = acc_by_id(f.get("authorid"))
    return display_name(a) if a else "No Record Found"


@op("AuthorCreatedb.php", 13)
def cdb_delete_classlinks(f):
    own = owner(f)
    if own is None:
        return "3"
    q("delete from candlink where owner=? and klass=?", own, f.get("groupname"))
    return "2"


@op("AuthorCreatedb.php", 14)
def cdb_class_has_candidates(f):
    own = owner(f)
    if own is None:
        return "2"
    return "1" if q("select 1 from candlink where owner=? and klass=?", own, f.get("groupname")) else "0"


@op("CheckQuestionsTable.php")
@op("CheckCategoryTables.php")
def check_tables(f):
    """The real server makes the per-exam tables here; one database holds them all, so they always exist."""
    return "1" if acc_by_id(f.get("adminid")) else "0"


# ---------------------------------------------------------------- categories and questions (AuthorExamOperations)

def ex(f):
    return owner(f), f.get("examname", "")


def cat(own, exam, name):
    return q1("select * from category where owner=? and exam=? and name=?", own, exam, name or "")


def subcat(own, exam, c, name):
    return q1("select * from subcategory where owner=? and exam=? and category=? and name=?", own, exam, c or "",
              name or "")


@op("AuthorExamOperations.php", 1)
def eo_addcat(f):
    own, exam = ex(f)
    if own is None:
        return "2"
    if cat(own, exam, f.get("category")):
        return "1"
    q("insert into category(owner,exam,name,min,pass,must) values(?,?,?,?,?,?)", own, exam, f.get("category"),
      f.get("categorymin", "0"), f.get("categorypass", "0"), f.get("categorymust", "0"))
    write_scores(own, exam)
    return "3"


@op("AuthorExamOperations.php", 2)
def eo_editcat(f):
    own, exam = ex(f)
    old, new = f.get("category"), f.get("categorynew") or f.get("category")
    if own is None or not cat(own, exam, old):
        return "2"
    if new != old and cat(own, exam, new):
        return "1"
    q("update category set name=?, min=?, pass=?, must=? where owner=? and exam=? and name=?", new,
      f.get("categorymin", "0"), f.get("categorypass", "0"), f.get("categorymust", "0"), own, exam, old)
    q("update subcategory set category=? where owner=? and exam=? and category=?", new, own, exam, old)
    for qid, d in questions(own, exam):
        if d.get("catid") == old:
            d["catid"] = new
            save_question(own, exam, qid, d)
    write_scores(own, exam)
    return "3"


@op("AuthorExamOperations.php", 3)
def eo_delcat(f):
    own, exam = ex(f)
    if own is None or not cat(own, exam, f.get("category")):
        return "1"
    q("delete from category where owner=? and exam=? and name=?", own, exam, f.get("category"))
    q("delete from subcategory where owner=? and exam=? and category=?", own, exam, f.get("category"))
    write_scores(own, exam)
    return "2"


@op("AuthorExamOperations.php", 4)
def eo_listcat(f):
    own, exam = ex(f)
    rows = q("select name from category where owner=? and exam=? order by id", own, exam)
    return hash_list(r["name"] for r in rows) if rows else "1"


@op("AuthorExamOperations.php", 17)
def eo_addsubcat(f):
    own, exam = ex(f)
    if own is None or not cat(own, exam, f.get("category")):
        return "2"
    if subcat(own, exam, f.get("category"), f.get("subcategory")):
        return "1"
    q("insert into subcategory(owner,exam,category,name,min,pass,must) values(?,?,?,?,?,?,?)", own, exam,
      f.get("category"), f.get("subcategory"), f.get("subcategorymin", "0"), f.get("subcategorypass", "0"),
      f.get("subcategorymust", "0"))
    write_scores(own, exam)
    return "3"


@op("AuthorExamOperations.php", 18)
def eo_editsubcat(f):
    own, exam = ex(f)
    c, old = f.get("category"), f.get("subcategory")
    new = f.get("subcategorynew") or old
    if own is None or not subcat(own, exam, c, old):
        return "2"
    if new != old and subcat(own, exam, c, new):
        return "1"
    must = f.get("subcategorymust", "0")
    q("update subcategory set name=?, min=?, pass=?, must=? where owner=? and exam=? and category=? and name=?",
      new, f.get("subcategorymin", "0"), f.get("subcategorypass", "0"), must, own, exam, c, old)
    for qid, d in questions(own, exam):
        if d.get("catid") == c and d.get("subcatid") == old:
            d["subcatid"] = new
            save_question(own, exam, qid, d)
    write_scores(own, exam)
    return "3"


@op("AuthorExamOperations.php", 19)
def eo_delsubcat(f):
    own, exam = ex(f)
    if own is None or not subcat(own, exam, f.get("category"), f.get("subcategory")):
        return "1"
    q("delete from subcategory where owner=? and exam=? and category=? and name=?", own, exam, f.get("category"),
      f.get("subcategory"))
    write_scores(own, exam)
    return "2"


@op("AuthorExamOperations.php", 20)
def eo_listsubcat(f):
    own, exam = ex(f)
    rows = q("select name from subcategory where owner=? and exam=? and category=? order by id", own, exam,
             f.get("category", ""))
    return hash_list(r["name"] for r in rows) if rows else "1"


@op("AuthorExamOperations.php", 22)
def eo_cat_has_questions(f):
    own, exam = ex(f)
    return "2" if any(d.get("catid") == f.get("category") for _, d in questions(own, exam)) else "1"


@op("AuthorExamOperations.php", 23)
def eo_subcat_has_questions(f):
    own, exam = ex(f)
    return "2" if any(d.get("catid") == f.get("category") and d.get("subcatid") == f.get("subcategory")
                      for _, d in questions(own, exam)) else "1"


@op("AuthorExamOperations.php", 41)
def eo_catscore(f):
    own, exam = ex(f)
    c = cat(own, exam, f.get("categoryname"))
    return "%s#%s#%s#%s" % (c["name"], c["min"], c["pass"], c["must"]) if c else "1"


@op("AuthorExamOperations.php", 28)
def eo_subcatscore(f):
    own, exam = ex(f)
    c = subcat(own, exam, f.get("category"), f.get("subcategory"))
    return "%s#%s#%s#%s" % (c["name"], c["min"], c["pass"], c["must"]) if c else "1"


def write_scores(own, exam):
    """CategoryScores.xml / SubCategoryScores.xml under User<id>_<exam>/ (read by the category form)."""
    d = user_dir(own, exam)
    cats = q("select * from category where owner=? and exam=? order by id", own, exam)
    write_file(os.path.join(d, "CategoryScores.xml"), xml_table("CategoryList", "Category", [
        dict(CatId=c["id"], CatName=c["name"], MaxScore=c["min"], PassScore=c["pass"], MustPass=c["must"])
        for c in cats]))
    subs = q("select * from subcategory where owner=? and exam=? order by id", own, exam)
    write_file(os.path.join(d, "SubCategoryScores.xml"), xml_table("SubCategoryList", "SubCategory", [
        dict(SubCatId=c["id"], SubCatName=c["name"], MaxScore=c["min"], PassScore=c["pass"], MustPass=c["must"],
             CatName=c["category"]) for c in subs]))


@op("AuthorExamOperations.php", 26)
def eo_totalcatscore(f):
    own, exam = ex(f)
    if own is None or not q("select 1 from category where owner=? and exam=?", own, exam):
        return "0"
    write_scores(own, exam)
    return "1"


@op("AuthorExamOperations.php", 27)
def eo_totalsubcatscore(f):
    own, exam = ex(f)
    if own is None or not q("select 1 from subcategory where owner=? and exam=? and category=?", own, exam,
                            f.get("category", "")):
        return "0"
    write_scores(own, exam)
    return "1"


QFIELDS = ("qname", "qtype", "subqtype", "catid", "subcatid", "difflevel", "grade", "expln", "exhibit")


def questions(own, exam):
    return [(r["qid"], json.loads(r["answers"] or "{}")) for r in
            q("select qid, answers from question where owner=? and exam=? order by qid", own, exam)]


def save_question(own, exam, qid, d):
    with _lock:
        q("delete from question where owner=? and exam=? and qid=?", own, exam, qid)
        q("insert into question(owner,exam,qid,qtype,answers) values(?,?,?,?,?)", own, exam, qid, d.get("qtype", ""),
          json.dumps(d))
    write_review(own, exam)


def write_review(own, exam):
    """Review.xml: QuestionList/Question (Qid, QName) of the exam, read by the review form; and AdminConfig.xml,
    whose NofQues follows the number of questions until the author sets it."""
    write_adminconfig(own, exam)
    write_file(os.path.join(user_dir(own, exam), "Review.xml"), xml_table("QuestionList", "Question", [
        dict(Qid=qid, QName=d.get("qname", "")) for qid, d in questions(own, exam)]))


def question_data(f):
    """The question's fields as posted. The editors double ' and " in the texts (SQL escaping for the real
    server's statements): stored here un-doubled, as the texts read."""
    d = {k: v for k, v in f.items() if k not in ("op", "as", "candidateid", "examname", "startqid")}
    for k, v in d.items():
        if re.match(r"^(qname|expln|(ans|ques)\d+)$", k):
            d[k] = v.replace("''", "'").replace('""', '"')
    return d


def log(path, f, text):
    """A dated line in a log the program shows (frmviewlogfile): ExamLog.txt, CandidateLog.txt."""
    with _lock, open(path, "a", encoding="utf-8") as fh:
        fh.write("%s  %s  %s\r\n" % (datetime.datetime.now().strftime("%Y-%m-%d %H:%M:%S"), by_whom(f), text))


def exam_log(own, exam, f, text):
    if own is not None:
        log(os.path.join(user_dir(own, exam), "ExamLog.txt"), f, text)


def next_qid(own, exam):
    r = q1("select max(qid) m from question where owner=? and exam=?", own, exam)
    return (r["m"] or 0) + 1


@op("AuthorExamOperations.php", 5, 29, 31)
def eo_addq(f):
    """Add a question at the end (5: question level; 29: fill-in-blank with ans/c 1-12; 31: match with 6 pairs)."""
    own, exam = ex(f)
    if own is None or not exam_row(own, exam):
        return "1"
    if f.get("catid") and f.get("catid") not in ("NA", "") and not cat(own, exam, f.get("catid")):
        return "4"
    d = question_data(f)
    d["EnteredBy"], d["LastEditedBy"] = by_whom(f), "NA"
    qid = next_qid(own, exam)
    save_question(own, exam, qid, d)
    exam_log(own, exam, f, "Question %s (%s) added" % (qid, d.get("qtype", "")))
    return "3"


@op("AuthorExamOperations.php", 7, 30, 32)
def eo_updq(f):
    own, exam = ex(f)
    qid = int(f.get("startqid") or 0)
    old = dict(questions(own, exam)).get(qid)
    if old is None:
        return "1"
    if f.get("catid") and f.get("catid") not in ("NA", "") and not cat(own, exam, f.get("catid")):
        return "4"
    d = question_data(f)
    d["EnteredBy"], d["LastEditedBy"] = old.get("EnteredBy", "NA"), by_whom(f)
    save_question(own, exam, qid, d)
    exam_log(own, exam, f, "Question %s (%s) updated" % (qid, d.get("qtype", "")))
    return "3"


@op("AuthorExamOperations.php", 6)
def eo_nextqid(f):
    own, exam = ex(f)
    return str(next_qid(own, exam))


@op("AuthorExamOperations.php", 9)
def eo_qids_of_type(f):
    own, exam = ex(f)
    ids = [qid for qid, d in questions(own, exam) if d.get("qtype") == f.get("qtype")]
    return "#" + hash_list(ids) if ids else "1"


@op("AuthorExamOperations.php", 8)
@op("PaperExamScripts.php", 8)
def eo_question_xml(f):
    """Writes User<id>_<exam>/Question.xml for question startqid: root <Question>, the question fields first
    (fill-in-blank: then ans/c pairs), EnteredBy and LastEditedBy last. 4 = ready, 1 = no such question."""
    own, exam = ex(f)
    if own is None:
        return "2"
    qid = int(f.get("startqid") or 0)
    d = dict(questions(own, exam)).get(qid)
    if d is None:
        return "1"
    row = [("QName", d.get("qname", "")), ("catInd", d.get("catid", "")), ("Difflevel", d.get("difflevel", "")),
           ("Exhibit", d.get("exhibit", "NA")), ("Grade", d.get("grade", "")), ("CatName", d.get("catid", "")),
           ("Expln", d.get("expln", "")), ("SubCatName", d.get("subcatid", "")), ("QType", d.get("qtype", ""))]
    if d.get("qtype", "").upper().startswith("FB"):  # fill-in-blank: answer and flag in pairs, one per filled blank
        n = max([1] + [i for i in range(1, 13) if d.get("ans%d" % i, "") not in ("", "NA")])
        for i in range(1, n + 1):
            row += [("Answer%d" % i, d.get("ans%d" % i, "")), ("Correct%d" % i, d.get("c%d" % i, ""))]
    else:
        row += [("Qid", qid), ("SubQType", d.get("subqtype", "")), ("ExhibitPath", d.get("exhibit", ""))]
        for i in range(1, 13 if d.get("qtype", "").upper() == "DT3" else 7):  # DT3: 12 question/answer boxes
            row += [("Question%d" % i, d.get("ques%d" % i, "")), ("Answer%d" % i, d.get("ans%d" % i, "")),
                    ("AnsCor%d" % i, d.get("cor%d" % i, d.get("c%d" % i, ""))),
                    ("Quesctlvisible%d" % i, d.get("qv%d" % i, "")),
                    ("Ansctlvisible%d" % i, d.get("av%d" % i, ""))]
        row += [(k, v) for k, v in d.items() if k not in QFIELDS and not re.match(
            r"^(ques|ans|cor|c|qv|av)\d+$|^(EnteredBy|LastEditedBy)$", k)]
    row += [("EnteredBy", d.get("EnteredBy", "NA")), ("LastEditedBy", d.get("LastEditedBy", "NA"))]
    body = "".join("<%s>%s</%s>" % (k, html.escape(str(v), False), k) for k, v in row)
    write_file(os.path.join(user_dir(own, exam), "Question.xml"),
               '<?xml version="1.0" standalone="yes"?>\n<Question>%s</Question>\n' % body)
    return "4"


@op("AuthorExamOperations.php", 10)
@op("PaperExamScripts.php", 10)
def eo_delq(f):
    own, exam = ex(f)
    qid = int(f.get("startqid") or 0)
    qs = questions(own, exam)
    if qid not in dict(qs):
        return "1"
    with _lock:
        q("delete from question where owner=? and exam=? and qid=?", own, exam, qid)
        q("update question set qid=qid-1 where owner=? and exam=? and qid>?", own, exam, qid)
    write_review(own, exam)
    exam_log(own, exam, f, "Question %s (%s) deleted" % (qid, dict(qs)[qid].get("qtype", "")))
    return "5"


@op("AuthorExamOperations.php", 11)
def eo_makeroom(f):
    own, exam = ex(f)
    qid = int(f.get("startqid") or 0)
    with _lock:
        for r in q("select qid from question where owner=? and exam=? and qid>=? order by qid desc", own, exam, qid):
            q("update question set qid=? where owner=? and exam=? and qid=?", r["qid"] + 1, own, exam, r["qid"])
    return "3"


@op("AuthorExamOperations.php", 14)
def eo_insertq(f):
    """Insert at startqid (the room was made by op 11)."""
    own, exam = ex(f)
    if own is None or not exam_row(own, exam):
        return "1"
    if f.get("catid") and f.get("catid") not in ("NA", "") and not cat(own, exam, f.get("catid")):
        return "4"
    qid = int(f.get("startqid") or 0) or next_qid(own, exam)
    d = question_data(f)
    d["EnteredBy"], d["LastEditedBy"] = by_whom(f), "NA"
    save_question(own, exam, qid, d)
    exam_log(own, exam, f, "Question %s (%s) inserted" % (qid, d.get("qtype", "")))
    return "3"


@op("AuthorExamOperations.php", 12)
def eo_review(f):
    own, exam = ex(f)
    if own is None or not questions(own, exam):
        return "2"
    write_review(own, exam)
    return "1"


@op("AuthorExamOperations.php", 13)
def eo_delall(f):
    own, exam = ex(f)
    n = len(questions(own, exam))
    q("delete from question where owner=? and exam=?", own, exam)
    write_review(own, exam)
    exam_log(own, exam, f, "All questions deleted (%d)" % n)
    return "3"


@op("AuthorExamOperations.php", 15)
def eo_qtype(f):
    own, exam = ex(f)
    d = dict(questions(own, exam)).get(int(f.get("startqid") or 0))
    return d.get("qtype", "") if d else ""


@op("AuthorExamPreview.php", 2)
def preview_count(f):
    own, exam = ex(f)
    return str(len(questions(own, exam)))


@op("AuthorExamOperations.php", 33)
def eo_get_remember(f):
    a = account(f.get("uemail"), "author" if f.get("as") == "2" else "admin")
    return str(a["remember"]) if a else "0"


@op("AuthorExamOperations.php", 34)
def eo_set_remember(f):
    role = "author" if f.get("as") == "2" else "admin"
    q("update account set remember=? where lower(email)=lower(?) and role=?", int(f.get("setpwd") or 0),
      f.get("uemail", ""), role)
    return "1"


# ---------------------------------------------------------------- candidates, classes, sections, groups

def publish_candidates(own):
    """User<id>/Candidates.xml: Candidates/CandDetails (id, name, e-mail, password, user id, picture, class,
    section, group)."""
    rows = q("select * from candidate where owner=? order by id", own)
    write_file(os.path.join(user_dir(own), "Candidates.xml"), xml_table("Candidates", "CandDetails", [
        dict(CandId=r["id"], CandName=r["name"], CandEmailId=r["email"], CandPasswd=r["pwd"], UserId=r["userid"],
             CandProfPic=r["profpic"], Class=r["class"], Section=r["section"], Group=r["grp"]) for r in rows]))
    return rows


def cand(own, candid):
    try:
        return q1("select * from candidate where owner=? and id=?", own, int(candid))
    except (TypeError, ValueError):
        return None


def link_key(f):
    return (f.get("groupname", ""), f.get("sectionname", ""), f.get("subsectionname", ""))


def cand_log(own, f, done, email):
    """User<id>/CandidateLog.txt. The dashboard's import (frmaddexam) posts ops 1 and 15 without the class
    fields that the candidate form sends."""
    log(os.path.join(user_dir(own), "CandidateLog.txt"), f, "Candidate %s %s" % (
        email, done if "class" in f or done == "deleted" else done + " (import)"))


@op("AuthorCandOperations.php", 1)
def co_addcand(f):
    own = owner(f)
    if own is None:
        return "2"
    email, uid = f.get("candemailid", ""), f.get("userid", "")
    if q("select 1 from candidate where owner=? and lower(email)=lower(?)", own, email):
        return "1"
    if uid and uid != "NA" and q("select 1 from candidate where owner=? and userid=?", own, uid):
        return "4"
    q("insert into candidate(owner,name,email,pwd,userid,profpic,class,grp,section) values(?,?,?,?,?,?,?,?,?)", own,
      f.get("candname", ""), email, f.get("candpasswd", ""), uid, f.get("candprofpic", ""), f.get("class", ""),
      f.get("group", ""), f.get("section", ""))
    publish_candidates(own)
    cand_log(own, f, "added", email)
    return "3"


@op("AuthorCandOperations.php", 15)
def co_updcand(f):
    own = owner(f)
    c = q1("select * from candidate where owner=? and lower(email)=lower(?)", own, f.get("candemailid", ""))
    if own is None or c is None:
        return "1"
    q("update candidate set name=?, pwd=?, userid=?, profpic=?, class=?, grp=?, section=? where id=?",
      f.get("candname", ""), f.get("candpasswd", ""), f.get("userid", ""), f.get("candprofpic", ""),
      f.get("class", c["class"]), f.get("group", c["grp"]), f.get("section", c["section"]), c["id"])
    publish_candidates(own)
    cand_log(own, f, "updated", c["email"])
    return "2"


@op("AuthorCandOperations.php", 2)
def co_link(f):
    own = owner(f)
    if own is None or cand(own, f.get("candid")) is None:
        return "2"
    k = link_key(f)
    if q("select 1 from candlink where owner=? and candid=? and klass=? and section=? and subsection=?", own,
         int(f["candid"]), *k):
        return "1"
    q("insert into candlink(owner,candid,klass,section,subsection,typeid) values(?,?,?,?,?,?)", own,
      int(f["candid"]), *k, f.get("typeid", "cg"))
    return "3"


@op("AuthorCandOperations.php", 5)
def co_unlink(f):
    own = owner(f)
    if own is None:
        return "1"
    q("delete from candlink where owner=? and candid=? and klass=? and section=? and subsection=?", own,
      int(f.get("candid") or 0), *link_key(f))
    return "2"


@op("AuthorCandOperations.php", 13)
def co_inlink(f):
    own = owner(f)
    return "1" if q("select 1 from candlink where owner=? and candid=? and klass=? and section=? and subsection=?",
                    own, int(f.get("candid") or 0), *link_key(f)) else "0"


@op("AuthorCandOperations.php", 3)
def co_candid(f):
    c = q1("select id from candidate where owner=? and lower(email)=lower(?)", owner(f), f.get("candidatemailid", ""))
    return str(c["id"]) if c else "0"


@op("AuthorCandOperations.php", 4)
def co_canddetails(f):
    c = q1("select * from candidate where owner=? and lower(email)=lower(?)", owner(f), f.get("candidatemailid", ""))
    if not c:
        return "0"
    return "#".join(str(c[k] or "") for k in ("id", "name", "email", "pwd", "userid", "profpic", "class", "section"))


@op("AuthorCandOperations.php", 6)
def co_publish(f):
    own = owner(f)
    if own is None:
        return "1"
    return "2" if publish_candidates(own) else "1"


@op("AuthorCandOperations.php", 7)
def co_delcand(f):
    own = owner(f)
    if f.get("candid") is None:  # the e-mail check variant: 1 = e-mail taken
        return "1" if q("select 1 from candidate where owner=? and lower(email)=lower(?)", own,
                        f.get("candidatemailid", "")) else "0"
    c = cand(own, f.get("candid"))
    if c is None:
        return "1"
    q("delete from candidate where id=?", c["id"])
    q("delete from candlink where owner=? and candid=?", own, c["id"])
    publish_candidates(own)
    cand_log(own, f, "deleted", c["email"])
    return "2"


@op("AuthorCandOperations.php", 8)
def co_assigned(f):
    own = owner(f)
    if f.get("examname") is not None:  # any class/group assigned this exam (eg online, pg paper)?
        return "1" if q("select 1 from examlink where owner=? and exam=? and typeid=?", own, f.get("examname"),
                        f.get("typeid", "eg")) else "0"
    if f.get("candid") is not None:  # remove the candidate from its groups
        q("delete from candlink where owner=? and candid=?", own, int(f.get("candid") or 0))
        return "2"
    return "1" if q("select 1 from klass where owner=? and name=?", own, f.get("groupname", "")) else "0"


@op("AuthorCandOperations.php", 9)
def co_addclass(f):
    own = owner(f)
    name = (f.get("groupname") or "").strip()
    if own is None or not name:
        return "2"
    if q("select 1 from klass where owner=? and name=?", own, name):
        return "1"
    q("insert into klass(owner,name) values(?,?)", own, name)
    return "3"


@op("AuthorCandOperations.php", 10)
def co_classes(f):
    own = owner(f)
    if own is None:
        return "2"
    rows = q("select name from klass where owner=? order by id", own)
    return hash_list(r["name"] for r in rows) if rows else "1"


@op("AuthorCandOperations.php", 11)
def co_renclass(f):
    own = owner(f)
    old, new = f.get("groupname", ""), (f.get("groupnamenew") or "").strip()
    if own is None or not new or not q("select 1 from klass where owner=? and name=?", own, old):
        return "2"
    if new != old and q("select 1 from klass where owner=? and name=?", own, new):
        return "1"
    for t in ("klass set name", "section set klass", "subsection set klass", "candlink set klass",
              "examlink set klass"):
        q("update %s=? where owner=? and %s=?" % (t, t.split()[-1]), new, own, old)
    q("update candidate set class=? where owner=? and class=?", new, own, old)
    publish_candidates(own)
    return "3"


@op("AuthorCandOperations.php", 12)
def co_delclass(f):
    own = owner(f)
    name = f.get("groupname", "")
    if own is None or not q("select 1 from klass where owner=? and name=?", own, name):
        return "1"
    for t in ("klass where name", "section where klass", "subsection where klass", "candlink where klass",
              "examlink where klass"):
        q("delete from %s=? and owner=?" % t, name, own)
    return "2"


def examlink_args(f):
    return (f.get("examname", ""), *link_key(f), f.get("subtest", ""), f.get("typeid", "eg"))


@op("AuthorCandOperations.php", 14)
def co_assign(f):
    own = owner(f)
    if f.get("examname") is None:  # are candidates assigned to classes at all?
        return "2" if q("select 1 from candlink where owner=?", own) else "1"
    if own is None:
        return "2"
    if not q("select 1 from examlink where owner=? and exam=? and klass=? and section=? and subsection=? and "
             "subtest=? and typeid=?", own, *examlink_args(f)):
        q("insert into examlink(owner,exam,klass,section,subsection,subtest,typeid) values(?,?,?,?,?,?,?)", own,
          *examlink_args(f))
    return "3"


@op("AuthorCandOperations.php", 16, 20)
def co_isassigned(f):
    own = owner(f)
    return "1" if q("select 1 from examlink where owner=? and exam=? and klass=? and section=? and subsection=? and "
                    "subtest=? and typeid=?", own, *examlink_args(f)) else "0"


@op("AuthorCandOperations.php", 17)
def co_unassign(f):
    own = owner(f)
    if own is None:
        return "1"
    q("delete from examlink where owner=? and exam=? and klass=? and section=? and subsection=? and subtest=? and "
      "typeid=?", own, *examlink_args(f))
    return "2"


@op("AuthorCandOperations.php", 19)
def co_subtest_assigned(f):
    own = owner(f)
    return "1" if q("select 1 from examlink where owner=? and exam=? and subtest=? and typeid=?", own,
                    f.get("examname", ""), f.get("subtest", ""), f.get("typeid", "eg")) else "0"


ADMINCONFIG = ["Index", "ExamNum", "ExamName", "Etype", "NofQues", "PassPercentage", "MaxScore", "MaxTime",
               "LearnMode", "ExamMode", "SimulatorMode", "BeginScore", "IntScore", "ExpScore", "Previous", "Review",
               "Exams", "TrailVersionQuests", "BookmarkDef", "Pausetimerdef", "default_user", "MinTime",
               "geolocation", "otp", "imagecasting", "videocasting", "ExamStatus", "CatEnabled", "AddQType",
               "candview"]
CONFIG_DEFAULTS = dict(PassPercentage="70", MaxScore="100", MaxTime="60", LearnMode="True",
                       ExamMode="True", SimulatorMode="True", BeginScore="1", IntScore="1", ExpScore="1",
                       Previous="True", Review="True", Exams="1", TrailVersionQuests="0", BookmarkDef="True",
                       Pausetimerdef="True", default_user="False", MinTime="0", geolocation="0", otp="0",
                       imagecasting="0", videocasting="0", ExamStatus="1", CatEnabled="0", AddQType="0", candview="0")


def write_adminconfig(own, exam):
    """User<id>_<exam>/AdminConfig.xml from the stored exam configuration (the column order of the exam
    database's AdminConfig table, so MaxScore is child 6)."""
    e = exam_row(own, exam)
    if e is None:
        return False
    conf = dict(CONFIG_DEFAULTS, NofQues=str(len(questions(own, exam))))  # as the program keeps it (Frmauthor)
    conf.update(json.loads(e["config"] or "{}"))
    conf.update(Index="1", ExamNum=e["number"], ExamName=e["name"], Etype=e["type"])
    write_file(os.path.join(user_dir(own, exam), "AdminConfig.xml"),
               '<?xml version="1.0" standalone="yes"?>\n<AdminConfig>%s</AdminConfig>\n' % "".join(
                   "<%s>%s</%s>" % (k, html.escape(str(conf.get(k, "")), False), k) for k in ADMINCONFIG))
    return True


@op("AuthorCandOperations.php", 18)
def co_examconfig(f):
    own, exam = ex(f)
    e = exam_row(own, exam)
    if e is None:
        return "0"
    names = {k.lower(): k for k in ADMINCONFIG}
    conf = json.loads(e["config"] or "{}")
    for k, v in f.items():
        if k.lower() in names and k.lower() not in ("index", "examnum", "examname", "etype"):
            conf[names[k.lower()]] = v
    q("update exam set config=? where id=?", json.dumps(conf), e["id"])
    write_adminconfig(own, exam)
    return "1"


@op("AuthorCandOperations.php", 22)
def co_admindef(f):
    own, exam = ex(f)
    return "1" if write_adminconfig(own, exam) else "0"


@op("AuthorCandOperations.php", 21)
def co_forgot(f):
    c = q1("select * from candidate where owner=? and lower(email)=lower(?)", owner(f, "adminid"), f.get("uemail", ""))
    if not c:
        return "2"
    mail(c["email"], "Your password", "Password: %s" % c["pwd"])
    return "1"


@op("AuthorOpScript.php", 1)
def os_addsection(f):
    own = owner(f)
    k, name = f.get("groupname", ""), (f.get("sectionname") or "").strip()
    if own is None or not name or not q("select 1 from klass where owner=? and name=?", own, k):
        return "2"
    if q("select 1 from section where owner=? and klass=? and name=?", own, k, name):
        return "1"
    q("insert into section(owner,klass,name) values(?,?,?)", own, k, name)
    return "3"


@op("AuthorOpScript.php", 2)
def os_addgroup(f):
    own = owner(f)
    k, s_, name = f.get("groupname", ""), f.get("sectionname", ""), (f.get("subsectionname") or "").strip()
    if own is None or not name or not q("select 1 from section where owner=? and klass=? and name=?", own, k, s_):
        return "2"
    if q("select 1 from subsection where owner=? and klass=? and section=? and name=?", own, k, s_, name):
        return "1"
    q("insert into subsection(owner,klass,section,name) values(?,?,?,?)", own, k, s_, name)
    return "3"


@op("AuthorOpScript.php", 3)
def os_sections(f):
    rows = q("select name from section where owner=? and klass=? order by id", owner(f), f.get("groupname", ""))
    return hash_list(r["name"] for r in rows) if rows else "1"


@op("AuthorOpScript.php", 4)
def os_groups(f):
    rows = q("select name from subsection where owner=? and klass=? and section=? order by id", owner(f),
             f.get("groupname", ""), f.get("sectionname", ""))
    return hash_list(r["name"] for r in rows) if rows else "1"


@op("AuthorOpScript.php", 5)
def os_rensection(f):
    own = owner(f)
    k, old, new = f.get("groupname", ""), f.get("sectionname", ""), (f.get("sectionnamenew") or "").strip()
    if own is None or not new or not q("select 1 from section where owner=? and klass=? and name=?", own, k, old):
        return "2"
    if new != old and q("select 1 from section where owner=? and klass=? and name=?", own, k, new):
        return "1"
    q("update section set name=? where owner=? and klass=? and name=?", new, own, k, old)
    for t in ("subsection", "candlink", "examlink"):
        q("update %s set section=? where owner=? and klass=? and section=?" % t, new, own, k, old)
    return "3"


@op("AuthorOpScript.php", 6)
def os_delsection(f):
    own = owner(f)
    k, name = f.get("groupname", ""), f.get("sectionname", "")
    if own is None or not q("select 1 from section where owner=? and klass=? and name=?", own, k, name):
        return "1"
    q("delete from section where owner=? and klass=? and name=?", own, k, name)
    for t in ("subsection", "candlink", "examlink"):
        q("delete from %s where owner=? and klass=? and section=?" % t, own, k, name)
    return "2"


@op("AuthorOpScript.php", 7)
def os_rengroup(f):
    own = owner(f)
    k, s_ = f.get("groupname", ""), f.get("sectionname", "")
    old, new = f.get("subsectionname", ""), (f.get("subsectionnamenew") or "").strip()
    if own is None or not new or not q("select 1 from subsection where owner=? and klass=? and section=? and name=?",
                                       own, k, s_, old):
        return "2"
    if new != old and q("select 1 from subsection where owner=? and klass=? and section=? and name=?", own, k, s_,
                        new):
        return "1"
    q("update subsection set name=? where owner=? and klass=? and section=? and name=?", new, own, k, s_, old)
    for t in ("candlink", "examlink"):
        q("update %s set subsection=? where owner=? and klass=? and section=? and subsection=?" % t, new, own, k, s_,
          old)
    return "3"


@op("AuthorOpScript.php", 8)
def os_delgroup(f):
    own = owner(f)
    k, s_, name = f.get("groupname", ""), f.get("sectionname", ""), f.get("subsectionname", "")
    if own is None or not q("select 1 from subsection where owner=? and klass=? and section=? and name=?", own, k, s_,
                            name):
        return "1"
    q("delete from subsection where owner=? and klass=? and section=? and name=?", own, k, s_, name)
    for t in ("candlink", "examlink"):
        q("delete from %s where owner=? and klass=? and section=? and subsection=?" % t, own, k, s_, name)
    return "2"


# ---------------------------------------------------------------- authors, supervisors, test modules

def publish_people(own):
    authors = q("select * from account where role='author' and adminid=? order by id", own)
    write_file(os.path.join(user_dir(own), "AuthorDetails.xml"), xml_table("Authors", "AuthorDetails", [
        dict(AuthId=a["id"], AuthFirstName=a["fname"], AuthLastName=a["lname"], AuthEmailId=a["email"],
             AuthPasswd=a["pwd"], Examiner=a["examiner"] or "0") for a in authors]))
    sups = q("select * from account where role='supervisor' and adminid=? order by id", own)
    write_file(os.path.join(user_dir(own), "SupDetails.xml"), xml_table("Authors", "SupDetails", [
        dict(SupId=a["id"], SupFirstName=a["fname"], SupLastName=a["lname"], SupEmailId=a["email"],
             SupPasswd=a["pwd"]) for a in sups]))
    return authors, sups


def add_person(f, role, prefix):
    own = owner(f)
    email = (f.get(prefix + "emailid") or "").strip()
    if own is None or not email:
        return "2"
    if q1("select 1 from account where lower(email)=lower(?) and role=? and adminid=?", email, role, own):
        return "1"
    add_account(email, f.get(prefix + "passwd", ""), role, adminid=own, fname=f.get(prefix + "firstname", ""),
                lname=f.get(prefix + "lastname", ""), examiner=f.get("examiner", "0"), dlink=f.get("dlink"))
    mail(email, "Your login details", "E-mail: %s\nPassword: %s" % (email, f.get(prefix + "passwd", "")))
    publish_people(own)
    return "3"


@op("AuthorOperations.php", 1)
def ao_addauthor(f):
    return add_person(f, "author", "auth")


@op("AuthorOperations.php", 14)
def ao_addsup(f):
    return add_person(f, "supervisor", "sup")


@op("AuthorOperations.php", 3)
def ao_editauthor(f):
    own = owner(f)
    a = acc_by_id(f.get("authid"))
    if own is None or a is None or a["adminid"] != own:
        return "2"
    email = (f.get("authemailid") or "").strip()
    if email.lower() != (a["email"] or "").lower() and q1(
            "select 1 from account where lower(email)=lower(?) and role='author' and adminid=?", email, own):
        return "1"
    q("update account set email=?, pwd=?, fname=?, lname=?, examiner=? where id=?", email, f.get("authpasswd", ""),
      f.get("authfirstname", ""), f.get("authlastname", ""), f.get("examiner", "0"), a["id"])
    publish_people(own)
    return "3"


@op("AuthorOperations.php", 4)
def ao_delauthor(f):
    own = owner(f)
    a = acc_by_id(f.get("authid"))
    if own is None or a is None or a["adminid"] != own:
        return "1"
    q("delete from account where id=?", a["id"])
    q("delete from authorexam where authid=?", a["id"])
    publish_people(own)
    return "2"


@op("AuthorOperations.php", 2)
def ao_authors(f):
    own = owner(f)
    if own is None:
        return "1"
    return "2" if publish_people(own)[0] else "1"


@op("AuthorOperations.php", 13)
def ao_sups(f):
    own = owner(f)
    if own is None:
        return "1"
    return "2" if publish_people(own)[1] else "1"


@op("AuthorOperations.php", 5)
def ao_author_exams(f):
    """Exams of the admin assigned to author authid, in the AuthorCreatedb op 2 form; "1" = none."""
    a = acc_by_id(f.get("authid"))
    if a is None:
        return "1"
    own = a["adminid"] or owner(f, "adminid")
    sql = "select e.* from exam e join authorexam x on x.owner=e.owner and x.exam=e.name where x.authid=? and e.owner=?"
    args = [a["id"], own]
    if f.get("examtype"):
        sql += " and e.type=?"
        args.append(f["examtype"])
    rows = q(sql + " order by e.id", *args)
    if not rows:
        return "1"
    return "*".join(hash_list(r[k] for r in rows) for k in ("name", "authname", "number"))


@op("AuthorOperations.php", 6)
def ao_admin_emails(f):
    rows = q("select b.email from account a join account b on b.id=a.adminid where lower(a.email)=lower(?) and "
             "a.role='author'", f.get("authemailid", ""))
    return hash_list(r["email"] for r in rows) if rows else "1"


@op("AuthorOperations.php", 7, 9)
def ao_assign_exam(f):
    own = owner(f)
    a = acc_by_id(f.get("authid"))
    if own is None or a is None or not exam_row(own, f.get("examname")):
        return "2"
    q("delete from authorexam where owner=? and authid=? and exam=?", own, a["id"], f.get("examname"))
    if f.get("op") == "7":
        q("insert into authorexam(owner,authid,exam) values(?,?,?)", own, a["id"], f.get("examname"))
    return "3"


@op("AuthorOperations.php", 16)
def ao_author_has_exam(f):
    return "1" if q("select 1 from authorexam where owner=? and authid=? and exam=?", owner(f, "adminid"),
                    int(f.get("authorid") or 0), f.get("examname", "")) else "0"


@op("AuthorOperations.php", 8)
def ao_admin_of(f):
    """adminid#adminname for an author's e-mail (an admin's own e-mail gives the admin itself)."""
    email = f.get("authemailid", "")
    a = account(email, "author")
    adm = acc_by_id(a["adminid"]) if a else account(email, "admin")
    return "%s#%s" % (adm["id"], display_name(adm)) if adm else "0"


@op("AuthorOperations.php", 10)
def ao_sup_assign(f):
    own = owner(f)
    if own is None:
        return "3"
    if q("select 1 from supervisor where owner=? and supid=? and exam=?", own, int(f.get("supid") or 0),
         f.get("examname", "")):
        return "2"
    q("insert into supervisor(owner,supid,exam) values(?,?,?)", own, int(f.get("supid") or 0), f.get("examname", ""))
    return "1"


@op("AuthorOperations.php", 11)
def ao_sup_unassign(f):
    own = owner(f)
    if own is None:
        return "3"
    q("delete from supervisor where owner=? and supid=? and exam=?", own, int(f.get("supid") or 0),
      f.get("examname", ""))
    return "1"


@op("AuthorOperations.php", 12)
def ao_sup_check(f):
    """1 = the supervisor is assigned to the exam, 3 = not (005 asks with the exam's main name)."""
    own = owner(f)
    exam = f.get("examname", "")
    rows = q("select exam from supervisor where owner=? and supid=?", own, int(f.get("supid") or 0))
    return "1" if any(r["exam"] == exam or r["exam"].split("_")[0] == exam for r in rows) else "3"


@op("AuthorOperations.php", 15)
def ao_author_pwd(f):
    a = account(f.get("uemail"), "author")
    return a["pwd"] if a else ""


def publish_subtests(own, exam):
    rows = q("select name from subtest where owner=? and exam=? order by id", own, exam)
    write_file(os.path.join(user_dir(own, exam), "SubTests.xml"),
               '<?xml version="1.0" standalone="yes"?>\n<SubTestList>%s</SubTestList>\n' % "".join(
                   "<SubTest>%s</SubTest>" % html.escape(r["name"], False) for r in rows))
    return rows


@op("AuthorExamOperations.php", 21)
def eo_subtests(f):
    """Publishes User<id>_<exam>/SubTests.xml (SubTestList/SubTest) when the exam has test modules; "1" = none."""
    own, exam = ex(f)
    if own is None:
        return "1"
    if publish_subtests(own, exam):
        return "2"
    try:
        os.remove(os.path.join(user_dir(own, exam), "SubTests.xml"))
    except OSError:
        pass
    return "1"


@op("AuthorExamOperations.php", 35, 36)
def eo_savesubtest(f):
    own, exam = ex(f)
    name = (f.get("subtest") or "").strip()
    old = f.get("subtestold") if f.get("op") == "36" else None
    if own is None or not name or not exam_row(own, exam):
        return "2"
    if name != old and q("select 1 from subtest where owner=? and exam=? and name=?", own, exam, name):
        return "1"
    if old is not None:
        q("update subtest set name=?, noofques=? where owner=? and exam=? and name=?", name, f.get("noofques", ""),
          own, exam, old)
        q("update examlink set subtest=? where owner=? and exam=? and subtest=?", name, own, exam, old)
    else:
        q("insert into subtest(owner,exam,name,noofques) values(?,?,?,?)", own, exam, name, f.get("noofques", ""))
    publish_subtests(own, exam)
    return "3"


@op("AuthorExamOperations.php", 37)
def eo_delsubtest(f):
    own, exam = ex(f)
    if not q("select 1 from subtest where owner=? and exam=? and name=?", own, exam, f.get("subtest", "")):
        return "1"
    q("delete from subtest where owner=? and exam=? and name=?", own, exam, f.get("subtest", ""))
    q("delete from examlink where owner=? and exam=? and subtest=?", own, exam, f.get("subtest", ""))
    publish_subtests(own, exam)
    return "2"


# ---------------------------------------------------------------- import/export, backup, notes, config

def filled(v):
    return v not in (None, "", "NA")


def write_csv(own, exam):
    """The exam's data as one CSV a table of the exam database (column names of its schema), in
    User<id>_<exam>/: Questions, Answers, Categories, Subcategory, FillNBlankType1, DragNDrop, DragNDrop1, and the
    account's candidates, classes, sections, groups and group links (Cand_Details ... Tbl_Examgrouplink)."""
    import csv
    d = user_dir(own, exam)
    qs = questions(own, exam)

    def table(name, cols, rows):
        with open(os.path.join(d, name + ".csv"), "w", newline="", encoding="utf-8") as fh:
            w = csv.writer(fh)
            w.writerow(cols)
            for r in rows:
                w.writerow(["" if r.get(c) is None else r.get(c) for c in cols])

    cats = q("select * from category where owner=? and exam=? order by id", own, exam)
    catind = {c["name"]: i for i, c in enumerate(cats, 1)}
    subs = q("select * from subcategory where owner=? and exam=? order by id", own, exam)
    subind = {(c["category"], c["name"]): i for i, c in enumerate(subs, 1)}
    table("Categories", ["Index", "CatName", "catmaxscore", "catpassscore", "catmustpass", "numofcatpass"],
          [dict(Index=catind[c["name"]], CatName=c["name"], catmaxscore=c["min"], catpassscore=c["pass"],
                catmustpass=c["must"], numofcatpass=0) for c in cats])
    table("Subcategory", ["subcatid", "subcatname", "maincatid", "subcatmaxscore", "subcatpassscore",
                          "subcatmustpass", "numofsubcatpass"],
          [dict(subcatid=subind[(c["category"], c["name"])], subcatname=c["name"], maincatid=catind.get(c["category"]),
                subcatmaxscore=c["min"], subcatpassscore=c["pass"], subcatmustpass=c["must"], numofsubcatpass=0)
           for c in subs])
    table("Questions", ["QId", "QName", "DiffLevel", "QType", "ExhibitPath", "Grade", "CatInd", "Expln", "subcatind",
                        "QSno", "Subqtype", "EnteredBy", "LastEditedBy"],
          [dict(QId=qid, QName=x.get("qname", ""), DiffLevel=x.get("difflevel", ""), QType=x.get("qtype", ""),
                ExhibitPath=x.get("exhibit", "NA"), Grade=x.get("grade", ""), CatInd=catind.get(x.get("catid"), 0),
                Expln=x.get("expln", ""), subcatind=subind.get((x.get("catid"), x.get("subcatid")), 0), QSno=qid,
                Subqtype=x.get("subqtype", ""), EnteredBy=x.get("EnteredBy", "NA"),
                LastEditedBy=x.get("LastEditedBy", "NA")) for qid, x in qs])
    answers, blanks, matches, boxes = [], [], [], []
    for qid, x in qs:
        qt = x.get("qtype", "").upper()
        for i in range(1, 13):
            a = x.get("ans%d" % i)
            if qt.startswith("FB"):
                if filled(a):
                    blanks.append(dict(AnsSrNo=i, Answer=a, AnsSel="", QID=qid,
                                       AnsCtlVisible=x.get("c%d" % i, "1") if filled(x.get("c%d" % i)) else "1"))
            elif qt == "DT3":  # the engine shows the boxes whose Question / Answer is not NA
                if filled(a) or filled(x.get("ques%d" % i)):
                    boxes.append(dict(AnsInd=i, Question=x.get("ques%d" % i) if filled(x.get("ques%d" % i)) else "NA",
                                      Answer=a if filled(a) else "NA", AnsSel="", QId=qid))
            elif qt == "DT2":
                if filled(a) or filled(x.get("ques%d" % i)):
                    matches.append(dict(AnsSrno=i, Question=x.get("ques%d" % i, ""), Answer=a or "", AnsRand=i,
                                        AnsSel=0, Quesctlvisible=x.get("qv%d" % i, "1"),
                                        AnsCtlvisible=x.get("av%d" % i, "1"), Qid=qid, AnsCor=x.get("cor%d" % i, "0")))
            elif filled(a):
                answers.append(dict(Index=len(answers) + 1, Answer=a, CorrectAns=x.get("c%d" % i, x.get("cor%d" % i, "0")),
                                    QId=qid))
    table("Answers", ["Index", "Answer", "CorrectAns", "QId"], answers)
    table("FillNBlankType1", ["AnsSrNo", "Answer", "AnsSel", "QID", "AnsCtlVisible"], blanks)
    table("DragNDrop1", ["AnsInd", "Question", "Answer", "AnsSel", "QId"], boxes)
    table("DragNDrop", ["AnsSrno", "Question", "Answer", "AnsRand", "AnsSel", "Quesctlvisible", "AnsCtlvisible", "Qid",
                        "AnsCor"], matches)
    # the candidates and the classes they and the exam are linked to (the engine's candidate login reads them)
    table("Cand_Details", ["candid", "candname", "candemailid", "candpassword", "adminid", "user_id", "candprofpic"],
          [dict(candid=c["id"], candname=c["name"], candemailid=c["email"], candpassword=c["pwd"], adminid=own,
                user_id=c["userid"], candprofpic=c["profpic"])
           for c in q("select * from candidate where owner=? order by id", own)])
    klasses = q("select * from klass where owner=? order by id", own)
    gid = {k["name"]: k["id"] for k in klasses}
    secs = q("select * from section where owner=? order by id", own)
    sid = {(x["klass"], x["name"]): x["id"] for x in secs}
    table("group_details", ["groupid", "groupname"], [dict(groupid=k["id"], groupname=k["name"]) for k in klasses])
    table("section_details", ["sectionid", "sectionname", "groupid"],
          [dict(sectionid=x["id"], sectionname=x["name"], groupid=gid.get(x["klass"])) for x in secs])
    table("subsection_details", ["subsectionid", "subsectionname", "sectionid", "groupid"],
          [dict(subsectionid=x["id"], subsectionname=x["name"], sectionid=sid.get((x["klass"], x["section"])),
                groupid=gid.get(x["klass"])) for x in q("select * from subsection where owner=? order by id", own)])
    links = [dict(typeid=r["typeid"], candid="", groupname=r["klass"], examname=r["exam"], subtestname=r["subtest"],
                  sectionname=r["section"], subsectionname=r["subsection"])
             for r in q("select * from examlink where owner=? and exam=?", own, exam)]
    links += [dict(typeid=r["typeid"] or "cg", candid=r["candid"], groupname=r["klass"], examname="", subtestname="",
                   sectionname=r["section"], subsectionname=r["subsection"])
              for r in q("select * from candlink where owner=?", own)]
    for i, r in enumerate(links, 1):
        r["srno"] = i
    table("Tbl_Examgrouplink", ["srno", "typeid", "candid", "groupname", "examname", "subtestname", "sectionname",
                                "subsectionname"], links)
    # the account the package belongs to (the paper engine takes its admin id from here)
    a = dict(q1("select * from account where id=?", own) or {})
    table("Singuser_login", ["User_id", "User_Name"],
          [dict(User_id=own, User_Name=" ".join(filter(None, [a.get("fname"), a.get("lname")])))])
    return qs


@op("AuthorImportExport.php", 1)
def ie_csv(f):
    own, exam = ex(f)
    if own is None:
        return "0"
    write_csv(own, exam)
    return "1"


def export_zip(own, exams):
    name = "Questions_%s.zip" % datetime.datetime.now().strftime("%Y%m%d%H%M%S")
    made = False
    for exam in exams:
        if not questions(own, exam):
            continue
        write_csv(own, exam)
        d = user_dir(own, exam)
        with zipfile.ZipFile(os.path.join(d, name), "w") as z:
            z.write(os.path.join(d, "Questions.csv"), "Questions.csv")
            z.write(os.path.join(d, "Answers.csv"), "Answers.csv")
        made = True
    return name if made else "0"


@op("AuthorExportQuestions.php")
def export_questions(f):
    """Zips the exam's Questions.csv/Answers.csv into User<id>_<exam>/ and replies the zip's name."""
    own, exam = owner(f, "adminid"), f.get("examname", "")
    if f.get("authorid"):
        a = acc_by_id(f.get("authorid"))
        if a is not None and a["role"] == "author" and not q(
                "select 1 from authorexam where authid=? and exam=?", a["id"], exam):
            return "No Exams are assigned to this author"
    return export_zip(own, [exam])


@op("AuthorExportQuestionsAdmin.php")
def export_questions_admin(f):
    return export_zip(owner(f, "adminid"), [f.get("examname", "")])


BACKUP_TABLES = ("exam", "category", "subcategory", "question", "candidate", "klass", "section", "subsection",
                 "candlink", "examlink", "subtest", "authorexam", "supervisor")


@op("AuthorExamBackup.php")
def exam_backup(f):
    """A zip (at the FTP/HTTP root folder) of the account's stored data and its User<id>* folders."""
    own = owner(f, "aid")
    if own is None:
        return ""
    name = "Backup_User%s_%s.zip" % (own, datetime.datetime.now().strftime("%Y%m%d%H%M%S"))
    root = os.path.join(FILES, ROOT)
    dump = {t: [dict(r) for r in q("select * from %s where owner=?" % t, own)] for t in BACKUP_TABLES}
    with zipfile.ZipFile(os.path.join(root, name), "w") as z:
        z.writestr("data.json", json.dumps(dump, indent=1))
        for entry in os.listdir(root):
            if entry == "User%s" % own or entry.startswith("User%s_" % own):
                for base, _, files in os.walk(os.path.join(root, entry)):
                    for fn in files:
                        if not fn.startswith("Backup_"):  # a backup uploaded for a restore
                            full = os.path.join(base, fn)
                            z.write(full, os.path.relpath(full, root))
    return name


@op("AuthorExamBackup.php", 2)
def exam_restore(f):
    """Restores a backup zip that the program uploaded by FTP to User<aid>/<filename>: the account's stored data
    becomes the zip's data.json, and its User<id>[_<exam>] folders are written back. 1 = restored."""
    own = owner(f, "aid")
    if own is None:
        return "0"
    try:
        z = zipfile.ZipFile(os.path.join(user_dir(own), os.path.basename(f.get("filename", ""))))
        dump = json.loads(z.read("data.json"))
    except (OSError, KeyError, ValueError, TypeError, zipfile.BadZipFile):
        return "0"
    root = os.path.realpath(os.path.join(FILES, ROOT))
    with z, _lock:
        newid = {}
        for t in BACKUP_TABLES:
            q("delete from %s where owner=?" % t, own)
        for t in BACKUP_TABLES:  # candidate before candlink: an id taken meanwhile gets a new one
            cols = [c["name"] for c in q("pragma table_info(%s)" % t)]
            for row in dump.get(t, []):
                r = {k: v for k, v in row.items() if k in cols and k != "id"}
                r["owner"] = own
                if "id" in cols and not q1("select 1 from %s where id=?" % t, row.get("id")):
                    r["id"] = row.get("id")
                if t == "candlink":
                    r["candid"] = newid.get(r.get("candid"), r.get("candid"))
                cur = db().execute("insert into %s(%s) values(%s)" % (t, ",".join(r), ",".join("?" * len(r))),
                                   tuple(r.values()))
                if t == "candidate":
                    newid[row.get("id")] = cur.lastrowid
        for n in z.namelist():
            m = re.match(r"^User\d+(_[^/]+)?/(.+[^/])$", n)
            dest = m and os.path.realpath(os.path.join(root, "User%s%s" % (own, m.group(1) or ""), m.group(2)))
            if dest and dest.startswith(root + os.sep):
                os.makedirs(os.path.dirname(dest), exist_ok=True)
                with open(dest, "wb") as fh:
                    fh.write(z.read(n))
    publish_candidates(own)
    return "1"


@op("AuthorExport.php")
def author_export(f):
    a = acc_by_id(f.get("authorid"))
    exams = [r["exam"] for r in q("select exam from authorexam where authid=?", a["id"])] if a else []
    if not exams:
        return "No Exams are assigned to this author"
    return export_zip(owner(f, "adminid"), exams)


@op("AuthorCreatedbNotes.php", 1)
def notes_tables(f):
    return "1" if acc_by_id(f.get("adminid")) else "0"


@op("AuthorCreatedbNotes.php", 6)
def notes_subjects(f):
    """Subjects (level 1) of the account's contents, a#b#; 0 = none."""
    rows = q("select distinct subject from notes where owner=? order by subject", owner(f, "adminid"))
    return hash_list(r["subject"] for r in rows) if rows else "0"


@op("AuthorCreatedbNotes.php", 2)
def notes_add(f):
    own = owner(f, "adminid")
    title = (f.get("title") or "").strip()
    if own is None or not title:
        return "2"
    if q("select 1 from notes where owner=? and title=?", own, title):
        return "1"
    q("insert into notes(owner,subject,title,content) values(?,?,?,?)", own, f.get("subject", ""), title,
      f.get("content", ""))
    return "3"


@op("AuthorCreatedbNotes.php", 3)
def notes_list(f):
    rows = q("select title from notes where owner=? order by id", owner(f, "adminid"))
    return hash_list(r["title"] for r in rows) if rows else "0"


@op("AuthorCreatedbNotes.php", 4)
def notes_export(f):
    """Packs a content into User<id>/<title>.zip (the content as HTML, and its subject/title) and replies the
    file name; 0 = no such content."""
    own = owner(f, "adminid")
    n = q1("select * from notes where owner=? and title=?", own, f.get("title", ""))
    if n is None:
        return "0"
    name = re.sub(r"[^\w.-]+", "_", n["title"]) + ".zip"
    with zipfile.ZipFile(os.path.join(user_dir(own), name), "w") as z:
        z.writestr(re.sub(r"[^\w.-]+", "_", n["title"]) + ".html", "<html><head><title>%s</title></head><body>%s</body>"
                   "</html>" % (html.escape(n["title"]), n["content"]))
        z.writestr("notes.json", json.dumps(dict(subject=n["subject"], title=n["title"])))
    return name


@op("AuthorCreatedbNotes.php", 5, 7)
def notes_assign(f):
    own = owner(f, "adminid")
    if own is None or not q("select 1 from notes where owner=? and title=?", own, f.get("title", "")):
        return "2"
    q("delete from noteclass where owner=? and title=? and klass=?", own, f.get("title", ""), f.get("groupname", ""))
    if f.get("op") == "5":
        q("insert into noteclass(owner,title,klass) values(?,?,?)", own, f.get("title", ""), f.get("groupname", ""))
    return "3"


@op("AuthorCreatedbNotes.php", 8)
def notes_classes(f):
    rows = q("select klass from noteclass where owner=? and title=? order by klass", owner(f, "adminid"),
             f.get("title", ""))
    return hash_list(r["klass"] for r in rows) if rows else "1"


@op("autoconfig.php", 2)
def autoconfig_changed(f):
    return "1"  # 1 = the admin still uses this server: no own-server config.inc to fetch (op 3)


# ---------------------------------------------------------------- candidate side: results, sessions, schedules

def main_name(exam):
    return (exam or "").split("#")[0]


def publish_results(adminid, exam):
    """User<adminid>_<exam>/results/resultlist.xml: every stored result summary of the exam (005 lists them)."""
    rows = [json.loads(r["fields"]) for r in q("select fields from result where adminid=? order by id", adminid)]
    rows = [r for r in rows if main_name(r.get("exam") or r.get("ExamName")) == main_name(exam)]
    d = os.path.join(user_dir(adminid, main_name(exam)), "results")
    os.makedirs(d, exist_ok=True)
    write_file(os.path.join(d, "resultlist.xml"), xml_table("ResultList", "ResultsBrief", [
        {k: v for k, v in r.items() if re.match(r"^[A-Za-z_]\w*$", k)} for r in rows]))


@op("desktop_login.php", 6)
def dl_result(f):
    fields = {k: v for k, v in f.items() if k != "op"}
    q("insert into result(adminid,fields,at) values(?,?,?)", f.get("adminid", ""), json.dumps(fields),
      datetime.datetime.now().isoformat(" ", "seconds"))
    publish_results(f.get("adminid", ""), f.get("exam") or f.get("ExamName"))
    return "1"


def taken(f):
    for r in q("select fields from result where adminid=?", f.get("adminid", "")):
        d = json.loads(r["fields"])
        if (d.get("UserName", "").lower() == f.get("UserName", "").lower()
                and main_name(d.get("ExamName")) == main_name(f.get("ExamName"))
                and d.get("SubTestName", "") == f.get("SubTestName", "")
                and d.get("ExDate", "") == f.get("ExDate", "")
                and d.get("Exammode", f.get("Exammode", "")) == f.get("Exammode", d.get("Exammode", ""))):
            return True
    return False


@op("desktop_login.php", 17, 18)
def dl_taken(f):
    """Has this candidate already taken the exam (and test module) on that date? 1 = yes, 0 = no."""
    return "1" if taken(f) else "0"


@op("PaperExamEngineScripts.php", 2)
def ppe_results_exist(f):
    for r in q("select fields from result where adminid=?", f.get("adminid", "")):
        d = json.loads(r["fields"])
        if main_name(d.get("exam") or d.get("ExamName")) == main_name(f.get("examname")) and \
                d.get("SubTestName", "") == f.get("subtest", d.get("SubTestName", "")):
            publish_results(f.get("adminid", ""), f.get("examname"))
            return "1"
    return "0"


@op("PaperExamEngineScripts.php", 3)
def ppe_correction(f):
    """An examiner's correction of a paper exam: score, percentage and result of the result whose answer sheet
    is `filename`. 1 = saved."""
    fn = os.path.basename(f.get("filename", ""))
    for r in q("select id, fields from result where adminid=?", f.get("adminid", "")):
        d = json.loads(r["fields"])
        if os.path.basename(d.get("FileName", "")) == fn and \
                main_name(d.get("exam") or d.get("ExamName")) == main_name(f.get("examname")):
            d.update(Score=f.get("score", d.get("Score")), Percentage=f.get("percentage", d.get("Percentage")),
                     Result=f.get("result", d.get("Result")), Corrected="1")
            q("update result set fields=? where id=?", json.dumps(d), r["id"])
            publish_results(f.get("adminid", ""), f.get("examname"))
            return "1"
    return "0"


@op("desktop_login.php", 7)
def dl_session(f):
    """Exam-start record; replies 1#<active exam id>."""
    with _lock:
        cur = db().execute("insert into session(adminid,studentid,fields,at) values(?,?,?,?)", (
            f.get("adminid", ""), f.get("StudentID", ""), json.dumps(f), datetime.datetime.now().isoformat(" ", "seconds")))
    return "1#%s" % cur.lastrowid


@op("desktop_login.php", 10)
def dl_session_update(f):
    r = q1("select id from session where adminid=? and studentid=? order by id desc", f.get("adminid", ""),
           f.get("StudentID", ""))
    if r is None:
        return dl_session(f)
    q("update session set fields=?, at=? where id=?", json.dumps(f), datetime.datetime.now().isoformat(" ", "seconds"),
      r["id"])
    return "1#%s" % r["id"]


@op("desktop_login.php", 8)
def dl_session_delete(f):
    q("delete from session where adminid=? and studentid=?", f.get("adminid", ""), f.get("StudentID", ""))
    return "1"


@op("desktop_login.php", 9)
def dl_otp(f):
    mail(f.get("uemail", ""), "Your one-time password", "OTP: %s" % f.get("otp", ""))
    return "1"


@op("desktop_login.php", 14)
def dl_ping(f):
    return "1"


@op("desktop_login.php", 19)
def dl_loggedin(f):
    """Logged in on another machine? 1 = yes; 2 = no, and this login is recorded until logout (op 20)."""
    rows = q("select host, ip from login where adminid=? and lower(email)=lower(?)", f.get("adminid", ""),
             f.get("studentemail", ""))
    if any(r["host"] != f.get("host", "") for r in rows):
        return "1"
    if not rows:
        q("insert into login(adminid,email,host,ip,at) values(?,?,?,?,?)", f.get("adminid", ""),
          f.get("studentemail", ""), f.get("host", ""), f.get("ip", ""), datetime.datetime.now().isoformat(" ", "seconds"))
    return "2"


@op("desktop_login.php", 20)
def dl_logout(f):
    q("delete from login where adminid=? and lower(email)=lower(?)", f.get("adminid", ""), f.get("studentemail", ""))
    return "1"


def schedules(adminid, exam, klass, section, grp, stype=None):
    rows = q("select * from schedule where adminid=? and exam=? and klass=? and section=? and grp=?", adminid or "",
             main_name(exam), klass or "", section or "", grp or "")
    return [r for r in rows if stype is None or (r["type"] or "") in ("", stype)]


def parse_when(t):
    for fmt in ("%Y-%m-%d %H:%M", "%Y-%m-%d %H:%M:%S", "%Y/%m/%d %H:%M", "%Y-%m-%d"):
        try:
            return datetime.datetime.strptime(t, fmt)
        except (TypeError, ValueError):
            pass
    return None


@op("desktop_login.php", 15)
def dl_schedule_state(f):
    """0 = not scheduled; 1 = scheduled on an earlier day; 2 = on a later day; 3 = open now; 4 = the time to
    begin is over; <n>#<minutes> = opens later today in that many whole minutes and some seconds (the client
    counts minutes:59 down; 0 = within this minute, it opens at once)."""
    rows = schedules(f.get("adminid"), f.get("examname"), f.get("classname"), f.get("sectionname"),
                     f.get("groupname"), f.get("type"))
    if not rows:
        return "0"
    now = datetime.datetime.now()
    st, en = parse_when(rows[-1]["start"]), parse_when(rows[-1]["finish"])
    if st is None:
        return "0"
    en = en or st.replace(hour=23, minute=59)
    if st.date() < now.date():
        return "1"
    if st.date() > now.date():
        return "2"
    if now < st:
        return "5#%d" % ((st - now).seconds // 60)
    return "3" if now <= en else "4"


@op("desktop_login.php", 12)
def dl_schedule_start(f):
    if f.get("newpwd") is not None:  # 009's change-password form
        return change_password(f)
    rows = schedules(f.get("adminid"), f.get("exam"), f.get("classname"), f.get("sectionname"), f.get("groupname"))
    return rows[-1]["start"] if rows else "0"


def change_password(f):
    role = {"2": "author", "3": "supervisor"}.get(f.get("as"), "admin")
    if check_login(f.get("uemail"), f.get("pwd"), role) != "1":
        return "0"
    q("update account set pwd=? where lower(email)=lower(?) and role=?", f.get("newpwd", ""), f.get("uemail", ""), role)
    return "1"


def link_exam(link):
    """The exam an .auth link of this server belongs to: .../User<id>_<exam>/<file>.auth."""
    m = re.search(r"/User(\d+)_([^/]+)/[^/]+\.auth$", urllib.parse.unquote(urllib.parse.urlsplit(link or "").path))
    if not m:
        return None
    return q1("select * from exam where owner=? and name=?", int(m.group(1)), m.group(2))


@op("desktop_login.php", 16)
def dl_linktype(f):
    """Online / PPE for a package of a stored exam; 0 = an ordinary package (its own files tell its kind)."""
    e = link_exam(f.get("link"))
    return e["type"] if e else "0"


@op("desktop_login.php", 13)
def dl_download_window(f):
    """Download window of a package: 0 = no window set; 1 = an earlier day; 2 = another day; 3#m = ended m minutes
    ago; 4#m = open, m minutes left; 5#m = opens in m minutes."""
    e = link_exam(f.get("link"))
    if e is None:
        return "0"
    rows = [r for r in q("select * from schedule where adminid=? and exam=? and klass=''", str(e["owner"]), e["name"])
            if (r["type"] or "") in ("", f.get("type"))]
    if not rows:
        return "0"
    now = datetime.datetime.now()
    st, en = parse_when(rows[-1]["start"]), parse_when(rows[-1]["finish"])
    if st is None:
        return "0"
    en = en or st.replace(hour=23, minute=59)
    if st.date() != now.date():
        return "1" if st.date() < now.date() else "2"
    if now < st:
        return "5#%d" % ((st - now).seconds // 60 + 1)
    if now <= en:
        return "4#%d" % ((en - now).seconds // 60)
    return "3#%d" % ((now - en).seconds // 60)


@op("desktop_login.php", 11)
def dl_forgot(f):
    role = {"2": "author", "3": "supervisor"}.get(f.get("as"), "admin")
    a = account(f.get("uemail"), role)
    if not a:
        return "0"
    mail(a["email"], "Your password", "Password: %s" % a["pwd"])
    return "1"


# ---------------------------------------------------------------- registration / activation side: refuses always

@op("myphp.php")
def reg_ping(f):
    """Product registration ping: no product id is ever registered here."""
    return "0"


@op("write.php")
def reg_write(f):
    """Send-report: keeps the report under files/reports/."""
    d = os.path.join(FILES, "reports")
    os.makedirs(d, exist_ok=True)
    name = os.path.basename(f.get("filename") or "report.txt") or "report.txt"
    write_file(os.path.join(d, name), f.get("data", ""))
    if f.get("email"):
        mail(f["email"], "Report %s" % name, f.get("data", ""))
    return "1"


@op("submit3.php")
def reg_submit(f):
    return "<html><body>Activation request received. No key is issued.</body></html>"


@op("authorpwdrecovery.php")
def reg_pwdrecovery(f):
    mail(f.get("email", ""), "Your login details", f.get("data", ""))
    return "1"


@op("authorcheckversion.php")
def reg_checkversion(f):
    return "demo"


def libinfo():
    """library/libinfo.xml: every .auth package uploaded to this server (name, link, question count, version)."""
    out = []
    for base, _, files in os.walk(os.path.join(FILES, ROOT)):
        for fn in sorted(files):
            if not fn.lower().endswith(".auth"):
                continue
            full = os.path.join(base, fn)
            rel = os.path.relpath(full, FILES).replace(os.sep, "/")
            version, count = "1", 0
            try:
                with zipfile.ZipFile(full) as z:
                    enc = [n for n in z.namelist() if n.lower().endswith("exam.enc")]
                    if enc:
                        t = z.read(enc[0]).decode("utf-8", "replace").strip()
                        version = t[t.rfind("_") + 2:] or "1" if "_" in t else "1"
            except (zipfile.BadZipFile, OSError):
                pass
            e = link_exam("/" + rel)
            if e is not None:
                count = len(questions(e["owner"], e["name"]))
            out.append("  <productinfo><name>%s</name><link>http://127.0.0.1/%s</link><qcount>%d</qcount>"
                       "<version>%s</version></productinfo>" % (html.escape(fn[:-5]), urllib.parse.quote(rel), count,
                                                                html.escape(version)))
    return '<?xml version="1.0"?>\n<product>\n%s\n</product>\n' % "\n".join(out[:101])


def seed_files():
    """Update manifests: nothing newer than any build is published (version 0.0.0.0)."""
    d = os.path.join(FILES, "BravavioUpdates")
    os.makedirs(d, exist_ok=True)
    for name in ("Engine", "Author"):
        p = os.path.join(d, name + ".xml")
        if not os.path.exists(p):
            write_file(p, "<%s><ver>0.0.0.0</ver><msg>No update is available.</msg><link></link></%s>\n" % (name, name))


# The paper exam's editors (frmmcsa1, frmmcsa2, frmpdf1), frmauthorpenpaper, its review and preview send these
# ops to PaperExamScripts.php with the fields and replies of AuthorExamOperations; paper questions are stored with
# the others, so the PPE export (AuthorImportExport) packs them.
for _o in (4, 5, 6, 7, 9, 11, 12, 14, 15, 20):
    HANDLERS[("paperexamscripts.php", str(_o))] = HANDLERS[("authorexamoperations.php", str(_o))]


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
                sys.stderr.write("no handler: %s op=%s %s\n" % (script, form.get("op"), sorted(form)))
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
        if re.match(r"^/(KeysNew|EmailFiles)/", path, re.I):  # activation keys and profiles: never issued
            return self.send(404, "Not Found")
        if path.lower().endswith("/library/libinfo.xml"):
            return self.send(200, libinfo(), "text/xml")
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
    seed_files()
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
        from pyftpdlib.handlers import FTPHandler, TLS_FTPHandler
        from pyftpdlib.servers import FTPServer
        tls = tls_dir and os.path.exists(os.path.join(tls_dir, "server.pem"))
        auth = DummyAuthorizer()
        auth.add_user(FTP_USER, FTP_PASS, FILES, perm="elradfmwMT")
        # 009's frmexamgrouplink checks files by FTP with the account named in its code: read-only here.
        auth.add_user("FTP_USER_PLACEHOLDER", "FTP_PASSWORD_PLACEHOLDER", FILES, perm="elr")
        class SuiteFTPHandler(TLS_FTPHandler if tls else FTPHandler):
            """The real server keeps each account's folder tree (status/, results/, user_video/, ...) ready;
            here a folder is made on the first upload into it."""
            def ftp_STOR(self, file, mode="w"):
                if self.authorizer.has_perm(self.username, "w", file):
                    os.makedirs(os.path.dirname(file), exist_ok=True)
                return super().ftp_STOR(file, mode)

            def ftp_SIZE(self, path):
                # The programs ask SIZE (their file-exists check) without switching to binary first.
                kept, self._current_type = self._current_type, "i"
                try:
                    return super().ftp_SIZE(path)
                finally:
                    self._current_type = kept

        SuiteFTPHandler.authorizer = auth
        if tls:  # the programs ask for TLS (AUTH TLS) before they log in
            SuiteFTPHandler.certfile = os.path.join(tls_dir, "server.pem")
            SuiteFTPHandler.keyfile = os.path.join(tls_dir, "server.key")
        SuiteFTPHandler.passive_ports = range(30000, 30100)
        ftp = FTPServer(("127.0.0.1", ftp_port), SuiteFTPHandler)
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
