// Stand-in for the MPFit library (MINPACK-1 Levenberg-Marquardt least squares), which is not in the
// tree and is served by no package registry. Own code, written from what Fit_Solver
// (002_MPFitLibTest) calls: the residual delegate, MPFit.Solve, mp_par, mp_config and mp_result.
// Real fit: Levenberg-Marquardt with Marquardt scaling on a forward-difference Jacobian; the linear
// algebra is handed on to MathNet.Numerics. pars gets the fit, bestnorm is the chi-square, xerror the
// unscaled 1-sigma errors sqrt(diag((J'J)^-1)). mp_par is accepted but holds nothing (all free);
// stepfactor is accepted, the step is bounded by the damping instead.
using System;
using System.Collections.Generic;
using System.IO;
using MathNet.Numerics.LinearAlgebra;

namespace MPFitLib
{
    public delegate int mp_func(double[] p, double[] dy, IList<double>[] dvec, object vars);

    public class mp_par
    {
    }

    public class mp_config
    {
        public int maxiter = 200;
        public double ftol = 1e-10, xtol = 1e-10, gtol = 1e-10, stepfactor = 100.0, covtol = 1e-14;
    }

    public class mp_result
    {
        public string version = "MPFitLib stand-in 1.0";
        public double bestnorm;
        public int nfunc, nfree, npar, npegged, niter, nfev;
        public double[] xerror;

        public mp_result(int npar)
        {
            xerror = new double[npar];
        }
    }

    public static class MPFit
    {
        // Status as in MPFit: > 0 success (1 ftol, 2 xtol, 3 both, 4 gtol, 5 maxiter, 7 no further
        // improvement possible), <= 0 error (0 input, -16 non-finite residual, -18 m < npar).
        public static int Solve(mp_func funct, int m, int npar, double[] xall, mp_par[] pars,
            mp_config config, object prv, ref mp_result result, TextWriter logger = null)
        {
            if (funct == null || xall == null || npar <= 0 || xall.Length < npar) return 0;
            if (config == null) config = new mp_config();
            if (m < npar) return -18;

            int nfev = 0;
            double[] x = (double[])xall.Clone();
            double[] r = new double[m];
            Func<double[], double[], bool> eval = (p, dy) =>
            {
                nfev++;
                funct(p, dy, null, prv);
                foreach (double v in dy) if (double.IsNaN(v) || double.IsInfinity(v)) return false;
                return true;
            };
            if (!eval(x, r)) return -16;

            double chi = SumSq(r);
            double lambda = 1e-3;
            double[] scale = new double[npar];
            int iter = 0, status = 0;
            Matrix<double> J = Jacobian(eval, x, r, m, npar);

            while (status == 0)
            {
                if (J == null) return -16;
                iter++;
                Matrix<double> A = J.TransposeThisAndMultiply(J);
                Vector<double> g = J.TransposeThisAndMultiply(Vector<double>.Build.Dense(r));

                // gtol: largest cosine between the residual vector and a Jacobian column
                double rnorm = Math.Sqrt(chi), gnorm = 0;
                for (int j = 0; j < npar; j++)
                {
                    scale[j] = Math.Max(scale[j], A[j, j]);
                    double cn = Math.Sqrt(A[j, j]);
                    if (cn > 0 && rnorm > 0) gnorm = Math.Max(gnorm, Math.Abs(g[j]) / (cn * rnorm));
                }
                if (gnorm <= config.gtol) { status = 4; break; }

                // Marquardt loop: raise lambda until a step lowers the chi-square
                double[] xn = new double[npar], rn = new double[m];
                Vector<double> d = null;
                double chin = double.PositiveInfinity;
                while (true)
                {
                    Matrix<double> B = A.Clone();
                    for (int j = 0; j < npar; j++) B[j, j] += lambda * (scale[j] > 0 ? scale[j] : 1.0);
                    d = B.Solve(-g);
                    for (int j = 0; j < npar; j++) xn[j] = x[j] + d[j];
                    if (eval(xn, rn)) chin = SumSq(rn); else chin = double.PositiveInfinity;
                    if (chin < chi) break;
                    lambda *= 10;
                    if (lambda > 1e20) { status = 7; break; }
                }
                if (status != 0) break;

                // predicted and actual relative reduction, scaled step and parameter norms
                double pred = 1.0 - SumSq((J * d + Vector<double>.Build.Dense(r)).ToArray()) / chi;
                double act = 1.0 - chin / chi;
                double dn = 0, xnorm = 0;
                for (int j = 0; j < npar; j++)
                {
                    double s = Math.Sqrt(scale[j] > 0 ? scale[j] : 1.0);
                    dn += s * s * d[j] * d[j];
                    xnorm += s * s * x[j] * x[j];
                }
                Array.Copy(xn, x, npar);
                Array.Copy(rn, r, m);
                chi = chin;
                lambda = Math.Max(lambda / 10, 1e-12);
                if (logger != null) logger.WriteLine("iter {0}: chi-square = {1}", iter, chi);

                bool fconv = Math.Abs(act) <= config.ftol && pred <= config.ftol;
                bool xconv = Math.Sqrt(dn) <= config.xtol * Math.Sqrt(xnorm);
                if (fconv && xconv) status = 3;
                else if (fconv) status = 1;
                else if (xconv) status = 2;
                else if (chi == 0) status = 4;
                else if (iter >= config.maxiter) status = 5;
                J = Jacobian(eval, x, r, m, npar);
            }

            Array.Copy(x, xall, npar);
            if (result != null)
            {
                result.bestnorm = chi;
                result.nfunc = m;
                result.npar = npar;
                result.nfree = npar;
                result.npegged = 0;
                result.niter = iter;
                if (result.xerror == null || result.xerror.Length < npar) result.xerror = new double[npar];
                double[] err = Errors(J != null ? J : Jacobian(eval, x, r, m, npar), npar, config.covtol);
                Array.Copy(err, result.xerror, npar);
                result.nfev = nfev;
            }
            return status;
        }

        static double SumSq(double[] v)
        {
            double s = 0;
            foreach (double a in v) s += a * a;
            return s;
        }

        // forward differences, step sqrt(machine eps)*|x| as MPFit does by default
        static Matrix<double> Jacobian(Func<double[], double[], bool> eval, double[] x, double[] r, int m, int npar)
        {
            Matrix<double> J = Matrix<double>.Build.Dense(m, npar);
            double[] xp = (double[])x.Clone(), rp = new double[m];
            double eps = Math.Sqrt(2.2204460492503131e-16);
            for (int j = 0; j < npar; j++)
            {
                double h = eps * Math.Abs(x[j]);
                if (h == 0) h = eps;
                xp[j] = x[j] + h;
                if (!eval(xp, rp)) return null;
                for (int i = 0; i < m; i++) J[i, j] = (rp[i] - r[i]) / h;
                xp[j] = x[j];
            }
            return J;
        }

        // sqrt(diag((J'J)^-1)); parameters whose scaled Cholesky pivot falls to covtol or below are
        // dependent and get 0, the rest are inverted on their own
        static double[] Errors(Matrix<double> J, int npar, double covtol)
        {
            double[] err = new double[npar];
            if (J == null) return err;
            Matrix<double> A = J.TransposeThisAndMultiply(J);
            var keep = new List<int>();
            for (int j = 0; j < npar; j++)
            {
                if (!(A[j, j] > 0)) continue;
                var idx = new List<int>(keep) { j };
                // pivot of j among the kept ones, columns scaled to unit norm
                double piv;
                try { piv = Sub(A, idx).Cholesky().Factor[idx.Count - 1, idx.Count - 1] / Math.Sqrt(A[j, j]); }
                catch (ArgumentException) { continue; }
                if (piv > covtol && !double.IsNaN(piv)) keep.Add(j);
            }
            if (keep.Count == 0) return err;
            Matrix<double> C = Sub(A, keep).Inverse();
            for (int k = 0; k < keep.Count; k++) err[keep[k]] = Math.Sqrt(Math.Max(C[k, k], 0));
            return err;
        }

        static Matrix<double> Sub(Matrix<double> A, List<int> idx)
        {
            return Matrix<double>.Build.Dense(idx.Count, idx.Count, (a, b) => A[idx[a], idx[b]]);
        }
    }
}
